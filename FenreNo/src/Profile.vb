' Reads and writes the settings of fax profiles through Utilities.RegGetSetting and
' Utilities.RegSaveSetting, one registry section per profile, and falls back to defaults when a
' value is missing or invalid. Many getters also repair what they read: they normalise the value,
' create a folder or copy a default file, and then write the result back. So a read can change the
' registry. Nearly every member takes an optional ByRef ProfileKey and fills an empty one from
' CurrProfileKey, so a caller's empty string variable comes back holding the current key. Module
' state is limited to the support-mode start time and per-tray flags that suppress repeated
' overlay file warnings.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Module Profile

' PROFILE SEITE 'BASICS'
' Description: Diese Funktionen liefern Informationen fr die Seite 'Basics' eines Profiles

Public Const PrioNowValue As String = "now"
''' <summary>
''' PrioNightValue and the PrioNowValue above are the only two rates SendNowOrNight returns and
''' SetSendNowOrNight stores; any other text is treated as "now".
''' </summary>
Public Const PrioNightValue As String = "night"
''' <summary>
''' Default date pattern, also used by DefaultDateFormat to replace the lowercase "dd.mm.yyyy" and
''' by WindowsDateFormat as its fallback.
''' </summary>
Public Const PrioDateFormatValue As String = "dd.MM.yyyy"
Public Const PrioTimeFormatValue As String = "HH:mm"
''' <summary>
''' DefResolution returns ResolutionLowValue only on an exact match with the stored text; every
''' other value, including an empty one, counts as ResolutionHighValue.
''' </summary>
Public Const ResolutionHighValue As String = "high"
Public Const ResolutionLowValue As String = "low"

''' <summary>
''' OLE Automation date, kept as a whole number, from StartSupportMode or from the always-on
''' setting; StopSupportMode resets it to 0, and SupportMode measures the elapsed days against it.
''' </summary>
Private SupportModeStart As Integer
''' <summary>
''' Indexed by overlay tray number 0..5; set to True once the user chooses to keep an unusable tray
''' file, so OverlayTrayFileName stops asking about that tray for the rest of the process. A stored
''' tray file name with an Index outside 0..5 fails on this array.
''' </summary>
Private KeepOverlayTrayFileName(5) As Boolean

''' <summary>
''' Tests write access by appending "#" to the "Release Comment" value, reading it back, and
''' restoring the original only if the readback matches. For example, "abc" is written as "abc#",
''' read back as "abc#", restored to "abc", and the result is True.
''' </summary>
Public Function CanWriteToHKEYLocalMachine() As Boolean
	Dim Orgval As String
	
	Orgval = Utilities.RegGetSetting("", "Release Comment", "", 0)
	Utilities.RegSaveSetting("", "Release Comment", Orgval & "#", 0)
	If Utilities.RegGetSetting("", "Release Comment", "", 0) = Orgval & "#" Then
		Utilities.RegSaveSetting("", "Release Comment", Orgval, 0)
		CanWriteToHKEYLocalMachine = True
	Else
		CanWriteToHKEYLocalMachine = False
	End If
End Function

''' <summary>
''' Reads the flag with hive -2147483647 first and uses hive -2147483646 only when that value is
''' empty. Only the exact text "1" gives 1, so "yes" or " 1" give 0.
''' </summary>
Public Function ProfileCreationDenied() As Short
	Dim tmp As String
	
	tmp = Utilities.RegGetSetting("Options", "Profile Creation Denied", "", -2147483647)
	If Len(tmp) = 0 Then tmp = Utilities.RegGetSetting("Options", "Profile Creation Denied", "", -2147483646)
	If tmp <> "1" Then
		ProfileCreationDenied = 0
	Else
		ProfileCreationDenied = 1
	End If
End Function

''' <summary>
''' Same two-hive lookup as ProfileCreationDenied: the second hive is used only when the first is
''' empty, and only "1" gives 1.
''' </summary>
Public Function ProfileDeletionDenied() As Short
	Dim tmp As String
	
	tmp = Utilities.RegGetSetting("Options", "Profile Deletion Denied", "", -2147483647)
	If Len(tmp) = 0 Then tmp = Utilities.RegGetSetting("Options", "Profile Deletion Denied", "", -2147483646)
	If tmp <> "1" Then
		ProfileDeletionDenied = 0
	Else
		ProfileDeletionDenied = 1
	End If
End Function

''' <summary>
''' A profile exists when "Archive Dir Prefix" is non-empty in the hive chosen below. The "Keep at
''' HKEY_CURRENT_USER" flag picks that hive, and the check can write a repair value as a side
''' effect.
''' </summary>
Public Function ProfileExisting(Optional ByRef ProfileKey As String = "") As Boolean
	Dim KeepAtHKeysSetting As String
	Dim reg As Integer
	
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	ProfileExisting = True
	
	' access to HKEY_LOCAL_MACHINE not at terminal servers for normal users
	reg = -2147483646
	
	' check key at HKEY_CURRENT_USER
	KeepAtHKeysSetting = Utilities.RegGetSetting(ProfileKey, "Keep at HKEY_CURRENT_USER", "", -2147483647)
	' The flag is read from hive -2147483646 only when hive -2147483647 has nothing.
	If Len(KeepAtHKeysSetting) = 0 Then KeepAtHKeysSetting = Utilities.RegGetSetting(ProfileKey, "Keep at HKEY_CURRENT_USER", "", -2147483646)
	' Val of an empty or non-numeric string is 0, so a missing flag in both hives keeps the
	' existence check on hive -2147483646.
	If Val(KeepAtHKeysSetting) = 0 Then
		' check for CSID. If CSID is written at HKEY_LOCAL_MACMIE then the profile is only written
		' at HKEY_LOCAL_MACHINE for historic reasons. In newer versions 'Keep at HKEY_CURRENT_USER'=0
		' at HKEY_LOCAL_MACHINE means that this profile is saved at HKEY_CURRENT_USER
		If Len(Utilities.RegGetSetting(ProfileKey, "CSID", "", -2147483646)) > 0 Then
			' This query writes: when a CSID sits under hive -2147483646, it stores the flag as
			' "0" under hive -2147483647. reg stays -2147483646, so the check below still reads
			' that hive.
			Utilities.RegSaveSetting(ProfileKey, "Keep at HKEY_CURRENT_USER", "0", -2147483647)
		End If
	Else
		' Any non-zero flag moves the "Archive Dir Prefix" lookup to hive -2147483647.
		reg = -2147483647
	End If
	
	' SetArchiveDir always writes this value, so a profile counts as existing once an archive
	' folder has been stored for it.
	If Len(Utilities.RegGetSetting(ProfileKey, "Archive Dir Prefix", "", reg)) = 0 Then
		ProfileExisting = False
	End If
	
End Function

Public Function LastGeneralReload( _
					Optional ByRef ProfileKey As String = "") As Integer
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Val returns a Double that is rounded into the Integer result. SetLastGeneralReload writes
	' the value as a whole number.
	LastGeneralReload = Val(Utilities.RegGetSetting(ProfileKey, "Last General Reload", "0", 0))
End Function

Public Function ArchiveSortColumn( _
		Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' With no stored column, the archive view sorts by "TimeScheduled".
	ArchiveSortColumn = Utilities.RegGetSetting(ProfileKey, "SortColumn Archive", "TimeScheduled", 0)
End Function

Public Function ArchiveSortOrder( _
		Optional ByRef ProfileKey As String = "") As Short
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Non-numeric or missing text gives 0 through Val.
	ArchiveSortOrder = Val(Utilities.RegGetSetting(ProfileKey, "SortOrder Archive", "0", 0))
End Function

Public Function CSID( _
		Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Trimmed, so a CSID stored with padding comes back without it.
	CSID = Trim(Utilities.RegGetSetting(ProfileKey, "CSID", "", 0))
End Function


''' <summary>
''' Uses the stored folder only if it is non-empty and Import.DirIsWritable reports non-zero.
''' Otherwise it builds DefaultDataDir plus a localized suffix. The fallback is not written back,
''' but DefaultDataDir itself may write its own setting.
''' </summary>
Public Function DistriListDir( _
						Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	DistriListDir = Trim(Utilities.RegGetSetting(ProfileKey, "Distribution Lists Dir", "", 0))
	' VB's Or does not short-circuit, so DirIsWritable also runs on an empty path.
	If Len(DistriListDir) = 0 Or Import.DirIsWritable(DistriListDir) = 0 Then
		DistriListDir = DefaultDataDir() & "\" & Localized.GetLocalized("Fax4Win.Profile.Basics.DefaultFolderSuffix.DistriListDir", "%1", "%2", "%3")
	End If
End Function

''' <summary>
''' Same fallback scheme as DistriListDir, applied to the "Export Report Dir" value.
''' </summary>
Public Function DefaultReportDir( _
						Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	DefaultReportDir = Trim(Utilities.RegGetSetting(ProfileKey, "Export Report Dir", "", 0))
	If Len(DefaultReportDir) = 0 Or Import.DirIsWritable(DefaultReportDir) = 0 Then
		DefaultReportDir = DefaultDataDir() & "\" & Localized.GetLocalized("Fax4Win.Profile.Basics.DefaultFolderSuffix.ReportDir", "%1", "%2", "%3")
	End If
End Function


Public Function DefaultFaxDir( _
						Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' The default of three spaces trims to an empty string, so a missing value takes the fallback
	' branch just like an empty one.
	DefaultFaxDir = Trim(Utilities.RegGetSetting(ProfileKey, "Fax Images Dir", "   ", 0))
	If Len(DefaultFaxDir) = 0 Or Import.DirIsWritable(DefaultFaxDir) = 0 Then
		DefaultFaxDir = DefaultDataDir() & "\" & Localized.GetLocalized("Fax4Win.Profile.Basics.DefaultFolderSuffix.FaxDir", "%1", "%2", "%3")
	End If
End Function

''' <summary>
''' Only the exact text "1" hides the signed license; anything else gives 0.
''' </summary>
Public Function LicenseSignedHidden( _
				Optional ByRef ProfileKey As String = "") As Short
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	If Utilities.RegGetSetting(ProfileKey, "License Signed Hidden", "", 0) <> "1" Then
		LicenseSignedHidden = 0
	Else
		LicenseSignedHidden = 1
	End If
End Function

''' <summary>
''' Reads the signed license from hive 0. If it is empty there, the value is read from hive
''' -2147483645 and copied to hive 0 through SetLicenseSigned, even when the copy is empty. The text
''' is then normalised so its line breaks are CRLF.
''' </summary>
Public Function LicenseSigned( _
				Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	LicenseSigned = Utilities.RegGetSetting(ProfileKey, "License Signed", "", 0)
	If Len(LicenseSigned) = 0 Then
		LicenseSigned = Utilities.RegGetSetting(ProfileKey, "License Signed", "", -2147483645)
		SetLicenseSigned(LicenseSigned, ProfileKey)
	End If
	
	' The first separator found between "S1" and "L", checked in the order LF, tab, "#", "_", has
	' every one of its occurrences replaced by CRLF. Text that already has CRLF matches none of
	' them, because a CR sits before the LF. For example, "S1#L" becomes "S1", CRLF, "L".
	If InStr(1, LicenseSigned, "S1" & vbLf & "L") Then
		LicenseSigned = Replace(LicenseSigned, vbLf, vbCrLf)
	ElseIf InStr(1, LicenseSigned, "S1" & vbTab & "L") Then 
		LicenseSigned = Replace(LicenseSigned, vbTab, vbCrLf)
	ElseIf InStr(1, LicenseSigned, "S1" & "#" & "L") Then 
		LicenseSigned = Replace(LicenseSigned, "#", vbCrLf)
	ElseIf InStr(1, LicenseSigned, "S1" & "_" & "L") Then 
		LicenseSigned = Replace(LicenseSigned, "_", vbCrLf)
	End If
	
End Function

Public Function License( _
				Optional ByRef ProfileKey As String = "") As String
	Dim s As String
	' LicenseSigned resolves an empty key and writes it back through this ByRef variable, so both
	' calls use the same profile.
	s = LicenseSigned(ProfileKey)
	License = Utilities.GetLicense(s)
End Function

Public Function FaxHeader( _
		Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Used when the profile has no "Fax Header" value.
	FaxHeader = Utilities.RegGetSetting(ProfileKey, "Fax Header", "<automatisch generiert>", 0)
End Function

Public Function UseFaxHeader( _
		Optional ByRef ProfileKey As String = "") As Short
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Stored under "No Fax Header" with a default of 2. Numbers outside 0..2 become 2; for example
	' "5" gives 2, while "abc" gives 0 through Val.
	UseFaxHeader = Val(Utilities.RegGetSetting(ProfileKey, "No Fax Header", 2, 0))
	If UseFaxHeader < 0 Or UseFaxHeader > 2 Then UseFaxHeader = 2
End Function

Public Function UseBlackList( _
		Optional ByRef ProfileKey As String = "") As Short
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' The setting defaults to 1 when missing. Any non-zero value, such as "-1", collapses to 1
	' below; text that is not numeric gives 0.
	UseBlackList = Val(Utilities.RegGetSetting(ProfileKey, "Use BITKOM Blacklist", 1, 0))
	If UseBlackList Then
		UseBlackList = 1
	End If
End Function

Public Function ShowBlackListFeature( _
	   Optional ByRef ProfileKey As String = "") As Short
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' With no stored value, Val("") is 0 and the feature is not forced.
	ShowBlackListFeature = Val(Utilities.RegGetSetting(ProfileKey, "Forced Show BITKOM Blacklist", "", 0))
	If ShowBlackListFeature Then ShowBlackListFeature = 1
End Function

''' <summary>
''' The forced flag wins. Otherwise the feature is shown only when the country code is exactly
''' "0049" or "0043". An empty DefaultCountryCode is filled from the profile through ByRef.
''' </summary>
Public Function IsBitKomVisible( _
	   Optional ByRef DefaultCountryCode As String = "", _
	   Optional ByRef ProfileKey As String = "") As Boolean
	If ShowBlackListFeature(ProfileKey) = 1 Then
		IsBitKomVisible = True
	Else
		If Len(DefaultCountryCode) = 0 Then DefaultCountryCode = CountryCode(ProfileKey)
		IsBitKomVisible = DefaultCountryCode = "0049" Or DefaultCountryCode = "0043"
	End If
End Function

''' <summary>
''' An administrator-forced file name always gives 1. Otherwise a stored value is returned through
''' Val without clamping. With no stored value, the result depends on whether
''' PersonalBlackListFileName can resolve a file, and that call may create the default list and
''' store its name.
''' </summary>
Public Function UsePersonalBlackList( _
			   Optional ByRef ProfileKey As String = "") As Short
	Dim reg As String
	If Len(PersonalBlackListForcedFileName()) > 0 Then
		UsePersonalBlackList = 1
	Else
		If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
		reg = Utilities.RegGetSetting(ProfileKey, "Use Personal Blacklist", "", 0)
		' Len used as a condition: any non-empty text counts as set, even "0", which then returns
		' 0 through Val.
		If Len(reg) Then
			UsePersonalBlackList = Val(reg)
		Else
			If Len(PersonalBlackListFileName()) = 0 Then
				UsePersonalBlackList = 0
			Else
				UsePersonalBlackList = 1
			End If
		End If
	End If
End Function

''' <summary>
''' Despite its name, it returns True when a forced file name exists or when the stored text parses
''' as a non-zero integer. So an empty value, "0" and non-numeric text all give False, while "2"
''' gives True.
''' </summary>
Public Function IsUsePersonalBlackListSet( _
			   Optional ByRef ProfileKey As String = "") As Boolean
	' returns if the Property 'Use Personal Blacklist' is set in registry
	Dim regsetting As String
	Dim uppbl As Integer
	IsUsePersonalBlackListSet = False
	If Len(PersonalBlackListForcedFileName()) > 0 Then
		IsUsePersonalBlackListSet = True
	Else
		If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
		regsetting = Utilities.RegGetSetting(ProfileKey, "Use Personal Blacklist", "", 0)
		' The function value is still False here, so its negation seeds uppbl with 0.
		' Integer.TryParse also leaves 0 when parsing fails.
		uppbl = -IsUsePersonalBlackListSet
		Integer.TryParse(regsetting, uppbl)
		IsUsePersonalBlackListSet = uppbl <> 0
	End If
End Function

''' <summary>
''' Resolution order: the forced name from the "Files" section, then the stored per-profile name,
''' then the default file in DefaultBlackListDir. A missing default file is first copied from
''' DefaultPersonalBlackListSourceFileName. The result is empty, and nothing is stored, when no
''' source exists or the copy does not report 0.
''' </summary>
Public Function PersonalBlackListFileName( _
		Optional ByRef ProfileKey As String = "") As String
	Dim DefaultBLFileName, PersonalBLSourceFileName As String
	
	PersonalBlackListFileName = PersonalBlackListForcedFileName()
	If Len(PersonalBlackListFileName) = 0 Then
		If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
		
		PersonalBlackListFileName = Trim(Utilities.RegGetSetting(ProfileKey, "Personal Blacklist FileName", "", 0))
		
		If Len(PersonalBlackListFileName) = 0 Then
			' set Blacklistfilename to default value
			DefaultBLFileName = DefaultPersonalBlackListFileName(ProfileKey)
			If Utilities.FileExists(DefaultBLFileName) = 0 Then
				' blacklist file for this profile is not existing -> create them
				PersonalBLSourceFileName = DefaultPersonalBlackListSourceFileName()
				If Len(PersonalBLSourceFileName) > 0 Then
					' FileCopy_Renamed returning 0 is treated as success; only then is the new
					' file name recorded for the profile.
					If Utilities.FileCopy_Renamed(PersonalBLSourceFileName, DefaultBLFileName) = 0 Then
						PersonalBlackListFileName = DefaultBLFileName
						SetPersonalBlackListFileName(PersonalBlackListFileName, ProfileKey)
					End If
				End If
			Else
				' An existing default file is adopted and stored. No forced name exists on this
				' path, so SetPersonalBlackListFileName saves without showing its message.
				PersonalBlackListFileName = DefaultBLFileName
				SetPersonalBlackListFileName(PersonalBlackListFileName, ProfileKey)
			End If
		End If
	End If
End Function

''' <summary>
''' Builds "&lt;black list folder&gt;\Fax-BlackList.&lt;profile name&gt;.txt". For example, key
''' "Office Profile" gives profile name "Office" and the file "Fax-BlackList.Office.txt".
''' </summary>
Public Function DefaultPersonalBlackListFileName( _
		Optional ByRef ProfileKey As String = "") As String
	Dim pname As String
	If Len(ProfileKey) = 0 Then
		pname = CurrProfileName()
	Else
		pname = CurrProfileName(ProfileKey)
	End If
	DefaultPersonalBlackListFileName = DefaultBlackListDir(ProfileKey) & "\Fax-BlackList." & pname & ".txt"
End Function

''' <summary>
''' Uses the "BlackList" subfolder of DefaultAllUserDataDir and creates it if needed. If
''' Utilities.CreateNewDirectory returns False, it falls back to the user's Personal folder.
''' ProfileKey plays no part.
''' </summary>
Public Function DefaultBlackListDir( _
		Optional ByRef ProfileKey As String = "") As String
	Dim myDir As String
	myDir = DefaultAllUserDataDir() & "\BlackList"
	If Not Utilities.CreateNewDirectory(myDir) Then
		myDir = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)
	End If
	DefaultBlackListDir = myDir
End Function

Public Function PersonalBlackListForcedFileName() As String
	' A machine-wide value in the "Files" section read with hive &H80000002. When it is non-empty,
	' it overrides every per-profile black list file name.
	PersonalBlackListForcedFileName = Trim(Utilities.RegGetSetting("Files", "Personal BlackList Forced FileName", "", &H80000002))
End Function

Public Function DefaultPersonalBlackListSourceFileName() As String
	' The copy source is the "Files" setting if present. Otherwise it is Fax-BlackList.txt in the
	' application folder, and an empty string if that file does not exist.
	DefaultPersonalBlackListSourceFileName = Trim(Utilities.RegGetSetting("Files", "Personal BlackList CopyFileName", "", &H80000002))
	If Len(DefaultPersonalBlackListSourceFileName) = 0 Then
		DefaultPersonalBlackListSourceFileName = Utilities.AppPath & "\Fax-BlackList.txt"
		If Utilities.FileExists(DefaultPersonalBlackListSourceFileName) = 0 Then DefaultPersonalBlackListSourceFileName = ""
	End If
End Function

Public Function UseFrontPage( _
		Optional ByRef ProfileKey As String = "") As Short
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	UseFrontPage = Val(Utilities.RegGetSetting(ProfileKey, "Use Front Page", "0", 0)) 'Ist 1 wenn FrontPage benutzt werden soll
	' Only exactly 1 survives, so "2" becomes 0. UseBlackList instead folds every non-zero value
	' to 1.
	If UseFrontPage <> 1 Then UseFrontPage = 0
End Function

Public Function UseOverlay( _
		Optional ByRef ProfileKey As String = "") As Short
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	UseOverlay = Val(Utilities.RegGetSetting(ProfileKey, "Use Overlay", "0", 0)) 'Ist 1 wenn Overlay benutzt werden soll
	' Same 0/1 rule as UseFrontPage: anything but 1 becomes 0.
	If UseOverlay <> 1 Then UseOverlay = 0
End Function

Public Function UseOverlayTrayNumber( _
		Optional ByRef ProfileKey As String = "") As Short
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	UseOverlayTrayNumber = Val(Utilities.RegGetSetting(ProfileKey, "Use Overlay Tray Number", "0", 0)) 'Welche Papierschublade fr Overlayimages benutzt werden soll
	' Valid trays are 1..4; anything else, including a missing value, gives 0, the same range
	' SetUseOverlayTrayNumber enforces.
	If UseOverlayTrayNumber < 1 Or UseOverlayTrayNumber > 4 Then UseOverlayTrayNumber = 0
End Function

''' <summary>
''' Keeps only what Utilities.ChopPathName returns from the stored value and checks that the file
''' exists in FrontPageDir. FrontPageDir is called here without the key, so it resolves against the
''' current profile.
''' </summary>
Public Function FrontPageFileName( _
		Optional ByRef ProfileKey As String = "") As String
	Dim FileName, DefaultFileName, reg As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	reg = Trim(Utilities.RegGetSetting(ProfileKey, "Front Page FileName", "", 0))
	FileName = Utilities.ChopPathName(reg)
	' If the stored file is missing, the localized default file is used when it is already in the
	' front page folder, or copied there from the application folder when it is not.
	If Len(FileName) = 0 Or Utilities.FileExists(FrontPageDir() & "\" & FileName) = 0 Then
		
		DefaultFileName = Localized.GetLocalized("Fax4Win.Profile.FrontPage.Default.FileName", "%1", "%2", "%3")
		If Utilities.FileExists(FrontPageDir() & "\" & DefaultFileName) = 0 Then
			If Utilities.FileExists(Utilities.AppPath & "\" & DefaultFileName) Then
				If Utilities.FileCopy_Renamed(Utilities.AppPath & "\" & DefaultFileName, FrontPageDir() & "\" & DefaultFileName) = 0 Then
					FileName = DefaultFileName
				End If
			End If
		Else
			FileName = DefaultFileName
		End If
		
		' If neither step found a file, FileName still holds the name taken from the registry, and
		' that name is written back unchanged.
		If Len(FileName) > 0 Then
			SetFrontPageFileName(FileName, ProfileKey)
		End If
	End If
	FrontPageFileName = FileName
End Function

Public Function FrontPageDirNameReadOnly( _
		Optional ByRef ProfileKey As String = "") As Short
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Only "1" makes the front page folder name read-only in the dialog.
	If Utilities.RegGetSetting(ProfileKey, "Front Page DirName ReadOnly", "", 0) <> "1" Then
		FrontPageDirNameReadOnly = 0
	Else
		FrontPageDirNameReadOnly = 1
	End If
End Function

''' <summary>
''' An empty setting is replaced by DefaultFrontPageDir and persisted. The folder is then created if
''' needed; if that fails, the application folder is returned without being stored.
''' </summary>
Public Function FrontPageDir( _
		Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	FrontPageDir = Trim(Utilities.RegGetSetting(ProfileKey, "Front Page Dir", "", 0))
	If Len(FrontPageDir) = 0 Then
		FrontPageDir = DefaultFrontPageDir(ProfileKey)
		SetFrontPageDir(FrontPageDir, ProfileKey)
	End If
	If Not (Utilities.CreateNewDirectory(FrontPageDir)) Then
		FrontPageDir = Utilities.AppPath
	End If
End Function

Public Function ODBC_ConnectionString( _
		Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Trimmed raw text; no default is supplied, so an unset value returns an empty string.
	ODBC_ConnectionString = Trim(Utilities.RegGetSetting(ProfileKey, "ODBC_ConnectionString", "", 0))
End Function

Public Function ODBC_TableName( _
		Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	ODBC_TableName = Trim(Utilities.RegGetSetting(ProfileKey, "ODBC_TableName", "", 0))
End Function

Public Function ODBC_DSN( _
		Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	ODBC_DSN = Trim(Utilities.RegGetSetting(ProfileKey, "ODBC_DSN", "", 0))
End Function

Public Function ODBC_ReadFrom( _
		Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	ODBC_ReadFrom = Trim(Utilities.RegGetSetting(ProfileKey, "ODBC_ReadFrom", "", 0))
	' Any non-numeric text, including an empty value, becomes "0". The result is returned as text
	' because the function type is String.
	If Not IsNumeric(ODBC_ReadFrom) Then ODBC_ReadFrom = 0
End Function

Public Function ODBC_ReadTo( _
		Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	ODBC_ReadTo = Trim(Utilities.RegGetSetting(ProfileKey, "ODBC_ReadTo", "", 0))
	' Non-numeric or missing text becomes "999", so an unset upper bound reads as 999.
	If Not IsNumeric(ODBC_ReadTo) Then ODBC_ReadTo = 999
End Function

Public Function ODBC_DesColNum( _
		Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	ODBC_DesColNum = Trim(Utilities.RegGetSetting(ProfileKey, "ODBC_DesColNum", "", 0))
	' Non-numeric or missing text gives the default "1".
	If Not IsNumeric(ODBC_DesColNum) Then ODBC_DesColNum = 1
End Function

Public Function ODBC_NumColNum( _
		Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	ODBC_NumColNum = Trim(Utilities.RegGetSetting(ProfileKey, "ODBC_NumColNum", "", 0))
	' Non-numeric or missing text gives the default "0".
	If Not IsNumeric(ODBC_NumColNum) Then ODBC_NumColNum = 0
End Function

''' <summary>
''' Uses the all-users data folder plus a localized suffix. It falls back to the Personal folder
''' when the folder cannot be created or DirIsWritable reports 0. ProfileKey is not read.
''' </summary>
Public Function DefaultFrontPageDir( _
		Optional ByRef ProfileKey As String = "") As String
	DefaultFrontPageDir = DefaultAllUserDataDir() & "\" & Localized.GetLocalized("Fax4Win.Profile.FrontPage.Default.DistriListDirFolderSuffix", "%1", "%2", "%3")
	If Not (Utilities.CreateNewDirectory(DefaultFrontPageDir)) Or Import.DirIsWritable(DefaultFrontPageDir) = 0 Then
		DefaultFrontPageDir = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)
	End If
End Function

''' <summary>
''' Returns "left;top;right;bottom" as whole numbers, the order SetFrontPageMargins writes.
''' </summary>
Public Function FrontPageMargins( _
		   Optional ByRef ProfileKey As String = "") As String
	Dim Margins() As String
	Dim MarginDefaults(3) As Integer
	Dim i As Integer
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	Margins = Split(Utilities.RegGetSetting(ProfileKey, "Front Page Margins", "", 0), ";")
	' Anything but exactly four fields gives the defaults "10;0;10;10". An unset value splits into
	' a single empty field (UBound 0), so it takes this branch too.
	If UBound(Margins) <> 3 Then
		ReDim Margins(3)
		MarginDefaults(0) = 10
		MarginDefaults(1) = 0
		MarginDefaults(2) = 10
		MarginDefaults(3) = 10
		For i = LBound(Margins) To UBound(Margins)
			Margins(i) = VB6.Format(MarginDefaults(i), "0")
		Next i
	Else
		For i = LBound(Margins) To UBound(Margins)
			' Int floors each field: "12.7" becomes "12" and "-0.5" becomes "-1". A field CDbl
			' cannot convert raises an error, since there is no error handler.
			Margins(i) = VB6.Format(Int(CDbl(Margins(i))), "0")
		Next i
	End If
	FrontPageMargins = Join(Margins, ";")
End Function

Public Function SenderName( _
		Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Defaults come from Utilities.GetUserName. Sender name, department, fax, phone and e-mail use
	' hive -2147483647, matching their setters.
	SenderName = Trim(Utilities.RegGetSetting(ProfileKey, "Sender Name", Utilities.GetUserName(), -2147483647))
End Function

Public Function SenderDepartment( _
		Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	SenderDepartment = Trim(Utilities.RegGetSetting(ProfileKey, "Sender Department", Utilities.GetUserDepartment(), -2147483647))
End Function

Public Function SenderCompany( _
		Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Unlike the other sender fields, company is read and written with hive 0.
	SenderCompany = Trim(Utilities.RegGetSetting(ProfileKey, "Sender Company", Utilities.GetUserCompany(), 0))
End Function

Public Function SenderFax( _
		Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	SenderFax = Trim(Utilities.RegGetSetting(ProfileKey, "Sender Fax", Utilities.GetUserFax(), -2147483647))
End Function

Public Function SenderPhone( _
		Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	SenderPhone = Trim(Utilities.RegGetSetting(ProfileKey, "Sender Phone", Utilities.GetUserPhone(), -2147483647))
End Function

Public Function SenderEMail( _
		Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	SenderEMail = Trim(Utilities.RegGetSetting(ProfileKey, "Sender EMail", Utilities.GetUserEMail(), -2147483647))
End Function

Public Function FavouriteDistriList( _
		Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Raw text with no trimming and an empty default.
	FavouriteDistriList = Utilities.RegGetSetting(ProfileKey, "Favourite Distribution List", "", 0)
End Function

''' <summary>
''' The stored value is "&lt;folder&gt;\Archive", as written by SetArchiveDir, and this returns the
''' part before the last "\Archive". For example, "C:\Data\Archive" finds the match at 8, so Left(…,
''' 7) gives "C:\Data".
''' </summary>
Public Function ArchiveDir( _
		  Optional ByRef ProfileKey As String = "") As String
	Dim j, i As Integer
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	ArchiveDir = Utilities.RegGetSetting(ProfileKey, "Archive Dir Prefix", "", 0)
	i = InStr(1, ArchiveDir, "\Archive")
	' No match, or a match at position 1 or 2, replaces the setting with DefaultDataDir and stores
	' it through SetArchiveDir.
	If i <= 2 Then
		ArchiveDir = DefaultDataDir()
		SetArchiveDir(ArchiveDir, ProfileKey)
		Exit Function
	End If
	' Each loop moves j one past the latest match. With "C:\Archive\Archive", the matches are at 3
	' and 11, so j ends at 12 and Left(…, 10) keeps "C:\Archive".
	While i > 0
		j = i + 1
		i = InStr(j, ArchiveDir, "\Archive")
	End While
	ArchiveDir = Left(ArchiveDir, j - 2)
End Function

Public Function ArchiveDir_SupressHint( _
		Optional ByRef ProfileKey As String = "") As Boolean
	' Wenn ein Archiv Dir gelscht wurde so wird der Hinweis unterdrckt
	' auf das default Archiv Dir umgeschaltet wird.
	' Im Terminal Server Modus wird vor dem Lschen der Archive Dir eine neuer
	' sinnvoller Archive Dir eingesetzt damit es keinen Hinweis gibt.
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Val("") is 0, so an unset value leaves the default False; any non-zero number gives True.
	If CShort(Val(Utilities.RegGetSetting(ProfileKey, "Archive Dir NoHint", "", 0))) <> 0 Then
		ArchiveDir_SupressHint = True
	End If
End Function

Public Function SendNowOrNight( _
		Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	SendNowOrNight = Utilities.RegGetSetting(ProfileKey, "Default Rate", PrioNowValue, 0)
	' Any stored text other than "night", including differently cased text, is reported as "now".
	If SendNowOrNight <> PrioNightValue Then SendNowOrNight = PrioNowValue
End Function

Public Function DefResolution( _
		   Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	DefResolution = ResolutionHighValue
	' The comparison is case-sensitive, so "Low" counts as high.
	If ResolutionLowValue = Utilities.RegGetSetting(ProfileKey, "Default Resolution", "", 0) Then DefResolution = ResolutionLowValue
End Function

Public Function TextInToolBar( _
		Optional ByRef ProfileKey As String = "") As Short
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Defaults to 1, and any non-zero value is folded to 1.
	TextInToolBar = Val(Utilities.RegGetSetting(ProfileKey, "Text in Toolbar", 1, 0))
	If TextInToolBar Then TextInToolBar = 1
End Function

Public Function CountryCode( _
		Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Unknown codes, for which Utilities.CountryNameByCountryCode returns an empty name, fall back
	' to the module-level default country code. The corrected code is not written back.
	CountryCode = Utilities.RegGetSetting(ProfileKey, "Country Code", Fax4WinBasics.DefaultCountryCode, 0)
	If Len(Utilities.CountryNameByCountryCode(CountryCode)) = 0 Then
		CountryCode = Fax4WinBasics.DefaultCountryCode
	End If
End Function

''' <summary>
''' Trims the stored area code. Anything shorter than two characters, such as "5", counts as no area
''' code. A code without a leading "0" gets one and is saved, so "30" becomes "030" in the registry.
''' </summary>
Public Function AreaCode( _
		Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	AreaCode = Utilities.RegGetSetting(ProfileKey, "Area Code", "", 0)
	AreaCode = Trim(AreaCode)
	If Len(AreaCode) < 2 Then
		AreaCode = ""
	Else
		If Left(AreaCode, 1) <> "0" Then
			AreaCode = "0" & AreaCode
			SetAreaCode(AreaCode, ProfileKey)
		End If
	End If
End Function

Public Function UseAreaCode( _
		Optional ByRef ProfileKey As String = "") As Short
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Any non-zero setting becomes 1 only when AreaCode yields a non-empty code. AreaCode may
	' write the value back while doing so.
	UseAreaCode = Val(Utilities.RegGetSetting(ProfileKey, "Use Area Code", 0, 0))
	If UseAreaCode Then
		If Len(AreaCode(ProfileKey)) = 0 Then
			UseAreaCode = 0
		Else
			UseAreaCode = 1
		End If
	End If
End Function

''' <summary>
''' Looks up "Overlay File Tray 0n", where n is the last digit of Str(Index). Index 3 gives "03",
''' and Index 12 would give "02". A non-empty name is checked unless the user already chose to keep
''' it; an unusable file leads to a Yes/No prompt.
''' </summary>
Public Function OverlayTrayFileName( _
		ByRef Index As Short, _
		Optional ByRef ProfileKey As String = "") As String
	Dim Key As String
	Dim reason As String = ""
	Dim tif As Integer
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	Key = "0" & Right(Str(Index), 1)
	OverlayTrayFileName = Utilities.RegGetSetting(ProfileKey, "Overlay File Tray " & Key, "", 0)
	If Len(OverlayTrayFileName) > 0 Then
		If Not KeepOverlayTrayFileName(Index) Then
			If Utilities.FileExists(OverlayTrayFileName) Then
				tif = Utilities.TiffQuickInfo3(OverlayTrayFileName)
				' Bits set in TiffQuickInfo3's result outside &H180 make the file invalid, and
				' TiffFormatError supplies the text for the message.
				If (tif And Not &H180) <> 0 Then
					reason = Localized.GetLocalized("Fax4Win.Profiles.OverlayTrayTab.TrayUnusable.Msg_FileInvalid", VB6.Format(Index, "0"), Utilities.TiffFormatError(tif), "%3")
				End If
			Else
				reason = Localized.GetLocalized("Fax4Win.Profiles.OverlayTrayTab.TrayUnusable.Msg_FileNotFound", VB6.Format(Index, "0"), OverlayTrayFileName, "%3")
			End If
		End If
		If Len(reason) > 0 Then
			' Yes clears the tray's setting and returns an empty name. No sets the keep flag, so
			' later calls return the name without checking or asking again.
			If vbYes = MsgBox( _
						reason, _
						vbQuestion Or vbYesNo Or MsgBoxStyle.MsgBoxSetForeground, _
						Localized.GetLocalized("Fax4Win.Profiles.OverlayTrayTab.TrayUnusable.Caption", VB6.Format(Index, "0"), "%2", "%3")) Then
				SetOverlayTrayFileName(Index, "", ProfileKey)
				OverlayTrayFileName = ""
			Else
				KeepOverlayTrayFileName(Index) = True
			End If
		End If
	End If
End Function

Public Function OverlayTrayFileNameReadOnly( _
		ByRef Index As Short, _
		Optional ByRef ProfileKey As String = "") As Short
	Dim Key As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Uses the same "0" plus last-digit key as OverlayTrayFileName, with " ReadOnly" appended.
	Key = "0" & Right(Str(Index), 1)
	If Utilities.RegGetSetting(ProfileKey, "Overlay File Tray " & Key & " ReadOnly", "", 0) <> "1" Then
		OverlayTrayFileNameReadOnly = 0
	Else
		OverlayTrayFileNameReadOnly = 1
	End If
End Function

' Profile page Destribution to Archives

Public Function ProfileAtCurrentUser( _
		Optional ByRef ProfileKey As String = "") As Short
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Reads the same flag ProfileExisting uses, with hive 0 and a default of "1"; any non-zero
	' value becomes 1.
	ProfileAtCurrentUser = Val(Utilities.RegGetSetting(ProfileKey, "Keep at HKEY_CURRENT_USER", "1", 0))
	If ProfileAtCurrentUser <> 0 Then ProfileAtCurrentUser = 1
End Function

''' <summary>
''' Returns 1 when the archive folder starts with the user profile directory. The comparison is
''' case-sensitive, because no Option Compare Text is set. An empty ArchiveDirectory is first
''' replaced through ByRef by the profile's ArchiveDir.
''' </summary>
Public Function ArchiveInProfileFolder( _
		Optional ByRef ArchiveDirectory As String = "", _
		Optional ByRef ProfileKey As String = "") As Short
	Dim uprof As String
	If Len(ArchiveDirectory) = 0 Then
		If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
		ArchiveDirectory = ArchiveDir(ProfileKey)
	End If
	ArchiveInProfileFolder = 0
	uprof = Utilities.GetUserProfileDirectory()
	' An empty profile directory never matches, so the result stays 0.
	If Len(uprof) > 0 And Left(ArchiveDirectory, Len(uprof)) = uprof Then
		ArchiveInProfileFolder = 1
	End If
End Function

Public Function UpdateHiddenInMenu( _
		Optional ByRef ProfileKey As String = "") As Short
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' The menu and toolbar switches below all share one rule: only the exact text "1" hides the
	' item, and everything else, including no value, shows it.
	If Utilities.RegGetSetting(ProfileKey, "Software Update Hidden", "", 0) <> "1" Then
		UpdateHiddenInMenu = 0
	Else
		UpdateHiddenInMenu = 1
	End If
End Function

Public Function BlackListInToolbarHidden( _
		Optional ByRef ProfileKey As String = "") As Short
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	If Utilities.RegGetSetting(ProfileKey, "BlackList In Toolbar Hidden", "", 0) <> "1" Then
		BlackListInToolbarHidden = 0
	Else
		BlackListInToolbarHidden = 1
	End If
End Function

Public Function OptionsHiddenInMenu( _
		Optional ByRef ProfileKey As String = "") As Short
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Only "1" hides the options dialog entry.
	If Utilities.RegGetSetting(ProfileKey, "Options Dialog Hidden", "", 0) <> "1" Then
		OptionsHiddenInMenu = 0
	Else
		OptionsHiddenInMenu = 1
	End If
End Function

Public Function ProfilesHiddenInMenu( _
		Optional ByRef ProfileKey As String = "") As Short
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Only "1" hides the profiles dialog entry.
	If Utilities.RegGetSetting(ProfileKey, "Profiles Dialog Hidden", "", 0) <> "1" Then
		ProfilesHiddenInMenu = 0
	Else
		ProfilesHiddenInMenu = 1
	End If
End Function

Public Function BlackListHiddenInMenu( _
		Optional ByRef ProfileKey As String = "") As Short
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Only "1" hides the black list menu entry.
	If Utilities.RegGetSetting(ProfileKey, "BlackList Hidden", "", 0) <> "1" Then
		BlackListHiddenInMenu = 0
	Else
		BlackListHiddenInMenu = 1
	End If
End Function

Public Function ToolsHiddenInMenu( _
		Optional ByRef ProfileKey As String = "") As Short
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Only "1" hides the tools menu.
	If Utilities.RegGetSetting(ProfileKey, "Tools Hidden", "", 0) <> "1" Then
		ToolsHiddenInMenu = 0
	Else
		ToolsHiddenInMenu = 1
	End If
End Function


''' <summary>
''' Accepts the integers 0..2 and returns 0 for anything else, such as "3", "-1" or non-numeric
''' text.
''' </summary>
Public Function ResolutionHidden( _
		   Optional ByRef ProfileKey As String = "") As Short
	Dim reg As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	Dim value As Integer
	reg = Utilities.RegGetSetting(ProfileKey, "Resolution Hidden", "", 0)
	ResolutionHidden = 0
	If Integer.TryParse(reg, value) And value >= 0 And value <= 2 Then ResolutionHidden = CShort(value)
End Function

Public Function ExpressHidden( _
		Optional ByRef ProfileKey As String = "") As Short
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Only "1" hides express sending.
	If Utilities.RegGetSetting(ProfileKey, "Express Hidden", "", 0) <> "1" Then
		ExpressHidden = 0
	Else
		ExpressHidden = 1
	End If
End Function

Public Function BillingCodeHidden( _
		Optional ByRef ProfileKey As String = "") As Short
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Only "1" hides the billing code field; SetBillingCodeHidden stores 0 or 1.
	If Utilities.RegGetSetting(ProfileKey, "BillingCode Hidden", "", 0) <> "1" Then
		BillingCodeHidden = 0
	Else
		BillingCodeHidden = 1
	End If
End Function

Public Function BasicsTabFolderNamesReadOnly( _
		Optional ByRef ProfileKey As String = "") As Short
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Only "1" makes the folder names on the basics tab read-only.
	If Utilities.RegGetSetting(ProfileKey, "BasicsTab FolderNames ReadOnly", "", 0) <> "1" Then
		BasicsTabFolderNamesReadOnly = 0
	Else
		BasicsTabFolderNamesReadOnly = 1
	End If
End Function

Public Function BillingTabHidden( _
		Optional ByRef ProfileKey As String = "") As Short
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Only "1" hides the billing tab.
	If Utilities.RegGetSetting(ProfileKey, "BillingTab Hidden", "", 0) <> "1" Then
		BillingTabHidden = 0
	Else
		BillingTabHidden = 1
	End If
End Function

Public Function UseBillingCode( _
		Optional ByRef ProfileKey As String = "") As Short
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Reversed default: only the exact text "0" turns billing codes off, so a missing value gives
	' 1.
	If Utilities.RegGetSetting(ProfileKey, "Use BillingCode", "", 0) = "0" Then
		UseBillingCode = 0
	Else
		UseBillingCode = 1
	End If
End Function

Public Function MandatoryBillingCode( _
		Optional ByRef ProfileKey As String = "") As Short
	Dim reg As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	reg = Utilities.RegGetSetting(ProfileKey, "Mandatory BillingCode", "", 0)
	' An empty value gives 0. Other text is converted to Short implicitly, and non-numeric text
	' would raise a conversion error. SetMandatoryBillingCode writes only "1" or "0".
	If reg = "" Then
		MandatoryBillingCode = 0
	Else
		MandatoryBillingCode = reg
	End If
End Function

Public Function DefaultBillingCode( _
		Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	DefaultBillingCode = Trim(Utilities.RegGetSetting(ProfileKey, "Default BillingCode", "", 0))
End Function

Public Function BillingCodeHistoryLen( _
		Optional ByRef ProfileKey As String = "") As Short
	Dim reg As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	reg = Utilities.RegGetSetting(ProfileKey, "BillingCode HistoryLen", "", 0)
	' An unset length means 5 entries. A stored value goes through Val and is not clamped here,
	' although SetBillingCodeHistoryLen keeps it within 0..20.
	If reg <> "" Then
		BillingCodeHistoryLen = Val(reg)
	Else
		BillingCodeHistoryLen = 5
	End If
End Function

''' <summary>
''' Builds the list of billing codes to offer, with the default code first. A history length of 0
''' gives just the default code, or an empty array when there is none.
''' </summary>
Public Function BillingCodeHistory(Optional ByVal ProfileKey As String = "") As Utilities.StringArray
	Dim Result() As String
	ReDim Result(-1)
	Dim defaultBillingCode As String
	Dim j As Integer
	Dim i As Integer
	Dim MaxLen As Integer
	If Len(ProfileKey) = 0 Then ProfileKey = Profile.CurrProfileKey()
	defaultBillingCode = Profile.DefaultBillingCode(ProfileKey)
	MaxLen = Profile.BillingCodeHistoryLen(ProfileKey)
	If MaxLen = 0 Then
		If Len(defaultBillingCode) > 0 Then
			ReDim Result(0)
			Result(0) = defaultBillingCode
		End If
	Else
		' SetBillingCodeHistory stores codes wrapped in Chr(1) delimiters, so the split yields an
		' empty first and last element. The length check in the loop drops those.
		Result = Split(Utilities.RegGetSetting(ProfileKey, "BillingCode History", "", 0), Chr(1))
		j = 0
		If Len(defaultBillingCode) > 0 Then
			' The array grows by one slot and the default overwrites index 0. With the stored
			' format, index 0 holds the leading empty element, so no code is lost.
			ReDim Preserve Result(UBound(Result) + 1)
			Result(j) = defaultBillingCode
			j = j + 1
		End If
		' Compacts in place, with j never ahead of i. For "", "A", "B", "" and no default, A moves
		' to 0 and B to 1. With default "D", the result is D, A, B, and any A equal to D is
		' skipped.
		For i = 0 To Utilities.Min(MaxLen, UBound(Result))
			If defaultBillingCode <> Result(i) And Len(Result(i)) > 0 Then
				Result(j) = Result(i)
				j = j + 1
			End If
		Next
		' When no entry survives, j stays 0 and Result keeps its split contents unshrunk.
		If j >= 1 Then
			ReDim Preserve Result(j - 1)
		End If
	End If
	BillingCodeHistory.Values = VB6.CopyArray(Result)
End Function

' Profile page 'Accounting'
' Description: Diese Funktionen liefert die fr die Spooler-Verwaltung ntigen Informationen

Public Function SpoolerHidden() As Boolean
	Dim reg As String
	SpoolerHidden = True
	' A global "Server Connection" value not tied to a profile: the spooler is hidden unless the
	' value is present and numerically 0. "0" and even "abc" show it; an empty value hides it.
	reg = Utilities.RegGetSetting("Server Connection", "Spooler Hidden", "", 0)
	If Len(reg) <> 0 And Val(reg) = 0 Then
		SpoolerHidden = False
	End If
End Function

Public Function AccessTabHidden( _
		Optional ByRef ProfileKey As String = "") As Short
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Only "1" hides the access tab.
	If Utilities.RegGetSetting(ProfileKey, "AccessTab Hidden", "", 0) <> "1" Then
		AccessTabHidden = 0
	Else
		AccessTabHidden = 1
	End If
End Function

Public Function SuperJobHidden() As Boolean
	Dim reg As String
	SuperJobHidden = True
	' Same rule as SpoolerHidden: hidden unless a non-empty value reads as 0 through Val.
	reg = Utilities.RegGetSetting("Server Connection", "SuperJob Hidden", "", 0)
	If Len(reg) <> 0 And Val(reg) = 0 Then
		SuperJobHidden = False
	End If
End Function

Public Function SpoolerEnabled( _
		Optional ByRef ProfileKey As String = "") As Short
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Only exactly 1 enables the spooler.
	SpoolerEnabled = Val(Utilities.RegGetSetting(ProfileKey, "Spooler Enabled", 0, 0))
	If SpoolerEnabled <> 1 Then SpoolerEnabled = 0
End Function

Public Function SpoolerLastRead( _
		Optional ByRef ProfileKey As String = "") As Integer
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' The value written by SetSpoolerLastRead from Import.Time_t; 0 when never set.
	SpoolerLastRead = Val(Utilities.RegGetSetting(ProfileKey, "Spooler Last Read", 0, 0))
End Function

Public Function SpoolerInterval( _
		Optional ByRef ProfileKey As String = "") As Short
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' A missing value gives 6. Stored numbers outside 1..51, and non-numeric text through Val,
	' give 1, while SetSpoolerInterval replaces invalid input with 6.
	SpoolerInterval = Val(Utilities.RegGetSetting(ProfileKey, "Spooler Interval", 6, 0))
	If SpoolerInterval < 1 Or SpoolerInterval > 51 Then SpoolerInterval = 1
End Function

Public Function SpoolerFolder( _
		Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	SpoolerFolder = Utilities.RegGetSetting(ProfileKey, "Spooler Folder", "", 0)
End Function

Public Function SpoolerControlFilePattern( _
		Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Without a stored pattern, control files are matched with "*.ctl".
	SpoolerControlFilePattern = Utilities.RegGetSetting(ProfileKey, "Spooler Control File Pattern", "*.ctl", 0)
End Function

Public Function SpoolerControlFileFormat( _
		Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Raw stored text; empty when unset.
	SpoolerControlFileFormat = Utilities.RegGetSetting(ProfileKey, "Spooler File Format", "", 0)
End Function

Public Function ProfileNameExisting(ByRef ProfileName As String) As Boolean
	' Turns a display name into a key ("Office" becomes "Office Profile") and checks "Archive Dir
	' Prefix" with hive 0 only, without ProfileExisting's hive selection or repair.
	ProfileNameExisting = Len(Utilities.RegGetSetting(CurrProfileKey(ProfileName), "Archive Dir Prefix", "", 0)) <> 0
End Function

Public Sub SetLastGeneralReload( _
				Optional ByRef TimeStamp As Integer = -1, _
				Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' A negative stamp is replaced by Timer, the seconds since midnight, rounded into the Integer.
	If TimeStamp < 0 Then TimeStamp = Microsoft.VisualBasic.Timer
	Utilities.RegSaveSetting(ProfileKey, "Last General Reload", VB6.Format(TimeStamp, "0"), 0)
End Sub

Public Sub SetArchiveSortColumn(ByRef ColumnKey As String, _
					   Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' No validation; ArchiveSortColumn returns whatever column key is stored.
	Utilities.RegSaveSetting(ProfileKey, "SortColumn Archive", ColumnKey, 0)
End Sub

Public Sub SetArchiveSortOrder(ByRef Value As Short, _
					   Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Stored as given; ArchiveSortOrder reads it back through Val.
	Utilities.RegSaveSetting(ProfileKey, "SortOrder Archive", Value, 0)
End Sub

Public Sub SetCSID(ByRef CSID As String, _
					  Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Stored untrimmed; the CSID getter trims on read.
	Utilities.RegSaveSetting(ProfileKey, "CSID", CSID, 0)
End Sub

''' <summary>
''' Tries to create the folder, with errors ignored. If it still is not a writable folder, the
''' caller's ByRef variable is replaced with the profile's current or default distribution list
''' folder, and that value is saved.
''' </summary>
Public Sub SetDistriListDir(ByRef DistriListDir As String, _
					   Optional ByRef ProfileKey As String = "")
	
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	On Error Resume Next
	
	If Not Utilities.IsDir(DistriListDir) Then
		MkDir(DistriListDir)
	End If
	' IsDir is checked again after MkDir, because On Error Resume Next hides a failed creation.
	If Not Utilities.IsDir(DistriListDir) Or Import.DirIsWritable(DistriListDir) = 0 Then
		DistriListDir = Profile.DistriListDir(ProfileKey)
	End If
	
	Utilities.RegSaveSetting(ProfileKey, "Distribution Lists Dir", DistriListDir, 0)
End Sub


''' <summary>
''' Same create, check and fall back steps as SetDistriListDir, for the report folder; the fallback
''' also comes back through ByRef ReportDir.
''' </summary>
Public Sub SetDefaultReportDir( _
				   ByRef ReportDir As String, _
				   Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	
	On Error Resume Next
	If Not Utilities.IsDir(ReportDir) Then
		MkDir(ReportDir)
	End If
	If Not Utilities.IsDir(ReportDir) Or Import.DirIsWritable(ReportDir) = 0 Then
		ReportDir = DefaultReportDir(ProfileKey)
	End If
	
	Utilities.RegSaveSetting(ProfileKey, "Export Report Dir", ReportDir, 0)
End Sub


''' <summary>
''' Same pattern for the fax image folder. The fallback from the DefaultFaxDir getter replaces the
''' caller's value before it is saved.
''' </summary>
Public Sub SetDefaultFaxDir( _
				   ByRef DefaultFaxDir As String, _
				   Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	On Error Resume Next
	
	If Not Utilities.IsDir(DefaultFaxDir) Then
		MkDir(DefaultFaxDir)
	End If
	If Not Utilities.IsDir(DefaultFaxDir) Or Import.DirIsWritable(DefaultFaxDir) = 0 Then
		DefaultFaxDir = Profile.DefaultFaxDir(ProfileKey)
	End If
	Utilities.RegSaveSetting(ProfileKey, "Fax Images Dir", DefaultFaxDir, 0)
End Sub


Public Sub SetLicenseSigned(ByRef LicenseSigned As String, _
					   Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Written verbatim; LicenseSigned converts separators only on read.
	Utilities.RegSaveSetting(ProfileKey, "License Signed", LicenseSigned, 0)
End Sub

Public Sub SetFaxHeader(ByRef FaxHeader As String, _
					   Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Written verbatim; FaxHeader supplies its default only when the value is missing.
	Utilities.RegSaveSetting(ProfileKey, "Fax Header", FaxHeader, 0)
End Sub

Public Sub SetUseFaxHeader(ByRef UseFaxHeader As Short, _
					   Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Saved under "No Fax Header" without range checks; UseFaxHeader maps values outside 0..2 to 2
	' when reading.
	Utilities.RegSaveSetting(ProfileKey, "No Fax Header", UseFaxHeader, 0)
End Sub

Public Sub SetUseBlackList(ByRef UseBlackList As Short, _
					   Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Not folded to 0/1 here; UseBlackList folds any non-zero value on read.
	Utilities.RegSaveSetting(ProfileKey, "Use BITKOM Blacklist", UseBlackList, 0)
End Sub

Public Sub SetUsePersonalBlackList(ByRef UsePersonalBlackList As Short, _
					   Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Stored as given; UsePersonalBlackList returns it unclamped unless a forced file name exists.
	Utilities.RegSaveSetting(ProfileKey, "Use Personal Blacklist", UsePersonalBlackList, 0)
End Sub

''' <summary>
''' When an administrator-forced file name exists, nothing is saved. A message naming the forced
''' file appears only if the requested name differs from it, ignoring case. Otherwise the trimmed
''' name is stored for the profile.
''' </summary>
Public Sub SetPersonalBlackListFileName(ByRef PersonalBlackListFileName As String, _
					   Optional ByRef ProfileKey As String = "")
	Dim ForcedFileName As String
	Dim caption As String
	Dim msg As String
	ForcedFileName = PersonalBlackListForcedFileName()
	If Len(ForcedFileName) > 0 Then
		If UCase(ForcedFileName) <> UCase(PersonalBlackListFileName) Then
			msg = Localized.GetLocalized("Fax4Win.BlackList.FileForcedByAdmin.Msg", ForcedFileName, "%2", "%3")
			caption = Localized.GetLocalized("Fax4Win.BlackList.FileForcedByAdmin.Caption", "%1", "%2", "%3")
			MsgBox(msg, vbInformation, caption)
		End If
	Else
		If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
		Utilities.RegSaveSetting(ProfileKey, "Personal Blacklist FileName", Trim(PersonalBlackListFileName), 0)
	End If
End Sub

Public Sub SetUseFrontPage( _
		ByRef Value As Short, _
		Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Normalised in the caller's ByRef variable too, so "2" is saved as "0".
	If Value <> 1 Then Value = 0
	Utilities.RegSaveSetting(ProfileKey, "Use Front Page", VB6.Format(Value, "0"), 0)
End Sub

Public Sub SetUseOverlay( _
		ByRef Value As Short, _
		Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Anything but 1 is stored as "0".
	If Value <> 1 Then Value = 0
	Utilities.RegSaveSetting(ProfileKey, "Use Overlay", VB6.Format(Value, "0"), 0)
End Sub

Public Sub SetUseOverlayTrayNumber( _
		ByRef Value As Short, _
		Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Trays outside 1..4 are stored as "0", matching UseOverlayTrayNumber.
	If Value < 1 Or Value > 4 Then Value = 0
	Utilities.RegSaveSetting(ProfileKey, "Use Overlay Tray Number", VB6.Format(Value, "0"), 0)
End Sub

Public Sub SetFrontPageFileName( _
		ByRef Value As String, _
		Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Expected to be a bare file name; FrontPageFileName looks for it inside FrontPageDir.
	Utilities.RegSaveSetting(ProfileKey, "Front Page FileName", Trim(Value), 0)
End Sub

Public Sub SetFrontPageDir( _
		ByRef Value As String, _
		Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Trimmed before saving; FrontPageDir replaces an empty value with the default folder on the
	' next read.
	Utilities.RegSaveSetting(ProfileKey, "Front Page Dir", Trim(Value), 0)
End Sub

Public Sub SetODBC_DSN( _
		ByRef Value As String, _
		Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' The ODBC setters store trimmed text with no checks; the getters supply defaults for
	' non-numeric row and column values.
	Utilities.RegSaveSetting(ProfileKey, "ODBC_DSN", Trim(Value), 0)
End Sub

Public Sub SetODBC_TableName( _
		ByRef Value As String, _
		Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	Utilities.RegSaveSetting(ProfileKey, "ODBC_TableName", Trim(Value), 0)
End Sub

Public Sub SetODBC_ReadFrom( _
		ByRef Value As String, _
		Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Stored as text; ODBC_ReadFrom turns non-numeric text into "0" on read.
	Utilities.RegSaveSetting(ProfileKey, "ODBC_ReadFrom", Trim(Value), 0)
End Sub

Public Sub SetODBC_ReadTo( _
		ByRef Value As String, _
		Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Stored as text; ODBC_ReadTo turns non-numeric text into "999" on read.
	Utilities.RegSaveSetting(ProfileKey, "ODBC_ReadTo", Trim(Value), 0)
End Sub

Public Sub SetODBC_DesColNum( _
		ByRef Value As String, _
		Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Non-numeric text is read back as "1" by ODBC_DesColNum.
	Utilities.RegSaveSetting(ProfileKey, "ODBC_DesColNum", Trim(Value), 0)
End Sub

Public Sub SetODBC_ConnectionString( _
		ByRef Value As String, _
		Optional ByRef ProfileKey As String = "")
	
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Trimmed and saved as given.
	Utilities.RegSaveSetting(ProfileKey, "ODBC_ConnectionString", Trim(Value), 0)
	
End Sub

Public Sub SetODBC_NumColNum( _
		ByRef Value As String, _
		Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Non-numeric text is read back as "0" by ODBC_NumColNum.
	Utilities.RegSaveSetting(ProfileKey, "ODBC_NumColNum", Trim(Value), 0)
End Sub

Public Sub SetFrontPageMargins( _
		ByRef LeftBorder As Integer, ByRef TopBorder As Integer, ByRef RightBorder As Integer, ByRef BottomBorder As Integer, _
		  Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Writes "left;top;right;bottom", the four fields FrontPageMargins requires before it stops
	' using its defaults.
	Utilities.RegSaveSetting(ProfileKey, "Front Page Margins", VB6.Format(LeftBorder, "0") & ";" & VB6.Format(TopBorder, "0") & ";" & VB6.Format(RightBorder, "0") & ";" & VB6.Format(BottomBorder, "0"), 0)
End Sub

Public Sub SetSenderName(ByRef Value As String, _
					   Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Uses hive -2147483647, the same hive SenderName reads.
	Utilities.RegSaveSetting(ProfileKey, "Sender Name", Trim(Value), -2147483647)
End Sub

Public Sub SetSenderDepartment(ByRef Value As String, _
					   Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Same hive as SenderDepartment reads.
	Utilities.RegSaveSetting(ProfileKey, "Sender Department", Trim(Value), -2147483647)
End Sub

Public Sub SetSenderCompany(ByRef Value As String, _
					   Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Hive 0, matching SenderCompany; the other sender fields use -2147483647.
	Utilities.RegSaveSetting(ProfileKey, "Sender Company", Trim(Value), 0)
End Sub

Public Sub SetSenderFax(ByRef Value As String, _
					   Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Trimmed and written with hive -2147483647.
	Utilities.RegSaveSetting(ProfileKey, "Sender Fax", Trim(Value), -2147483647)
End Sub

Public Sub SetSenderPhone(ByRef Value As String, _
					   Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Trimmed and written with hive -2147483647.
	Utilities.RegSaveSetting(ProfileKey, "Sender Phone", Trim(Value), -2147483647)
End Sub

Public Sub SetSenderEMail(ByRef Value As String, _
					   Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Trimmed and written with hive -2147483647.
	Utilities.RegSaveSetting(ProfileKey, "Sender EMail", Trim(Value), -2147483647)
End Sub

Public Sub SetFavouriteDistriList(ByRef FavouriteDistriList As String, _
					   Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Stored untrimmed, exactly as FavouriteDistriList returns it.
	Utilities.RegSaveSetting(ProfileKey, "Favourite Distribution List", FavouriteDistriList, 0)
End Sub

''' <summary>
''' Trims the folder, tries to create it, and stores it with "\Archive" appended, which ArchiveDir
''' strips again. For example, "D:\Fax" is stored as "D:\Fax\Archive". If the folder still does not
''' exist, the caller's variable is replaced by the profile's current ArchiveDir.
''' </summary>
Public Sub SetArchiveDir(ByRef ArchiveDir As String, _
					   Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	On Error Resume Next
	ArchiveDir = Trim(ArchiveDir)
	If Not Utilities.IsDir(ArchiveDir) Then
		MkDir(ArchiveDir)
	End If
	If Not Utilities.IsDir(ArchiveDir) Then
		ArchiveDir = Profile.ArchiveDir(ProfileKey)
	End If
	Utilities.RegSaveSetting(ProfileKey, "Archive Dir Prefix", ArchiveDir & "\Archive", 0)
End Sub

Public Sub SetArchiveDir_SupressHint( _
					   ByRef Value As Boolean, _
					   Optional ByRef ProfileKey As String = "")

	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Stored as "1" or "0"; ArchiveDir_SupressHint treats any non-zero number as True.
	If Value Then
		Utilities.RegSaveSetting(ProfileKey, "Archive Dir NoHint", "1", 0)
	Else
		Utilities.RegSaveSetting(ProfileKey, "Archive Dir NoHint", "0", 0)
	End If
End Sub

Public Sub SetSendNowOrNight(ByRef SendNowOrNight As String, _
					   Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Normalised in place, so the caller's variable also ends up as "now" or "night".
	If SendNowOrNight <> PrioNightValue Then SendNowOrNight = PrioNowValue
	Utilities.RegSaveSetting(ProfileKey, "Default Rate", SendNowOrNight, 0)
End Sub

Public Sub SetDefResolution( _
			 ByRef Value As String, _
			 Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Any value other than "low", compared case-sensitively, is stored as "high".
	If ResolutionLowValue <> Value Then Value = ResolutionHighValue
	Utilities.RegSaveSetting(ProfileKey, "Default Resolution", Value, 0)
End Sub

Public Sub SetTextInToolBar(ByRef TextInToolBar As Short, _
					   Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Stored unnormalised; TextInToolBar folds any non-zero value to 1.
	Utilities.RegSaveSetting(ProfileKey, "Text in Toolbar", TextInToolBar, 0)
End Sub

Public Sub SetCountryCode(ByRef CountryCode As String, _
					   Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Not validated here; CountryCode replaces unknown codes with the default when reading.
	Utilities.RegSaveSetting(ProfileKey, "Country Code", CountryCode, 0)
End Sub

Public Sub SetAreaCode( _
			ByRef AreaCode As String, _
			Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Stored as given; AreaCode later adds a missing leading "0" and saves it again.
	Utilities.RegSaveSetting(ProfileKey, "Area Code", AreaCode, 0)
End Sub

Public Sub SetUseAreaCode( _
		  ByRef UseAreaCode As Short, _
		  Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	Utilities.RegSaveSetting(ProfileKey, "Use Area Code", UseAreaCode, 0)
End Sub

Public Sub SetOverlayTrayFileName( _
		ByRef Index As Short, _
		ByRef FileName As String, _
		Optional ByRef ProfileKey As String = "")
	Dim Key As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Same key scheme as OverlayTrayFileName: "0" plus the last digit of Index. An empty FileName
	' clears the tray.
	Key = "0" & Right(Str(Index), 1)
	Utilities.RegSaveSetting(ProfileKey, "Overlay File Tray " & Key, FileName, 0)
End Sub

' Profile page Destribution to Archives

Public Sub SetProfileAtCurrentUser( _
		ByRef Value As Short, _
		Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Folded to 0/1 and written with hive 0 under the flag name ProfileExisting reads.
	If Value <> 0 Then Value = 1
	Utilities.RegSaveSetting(ProfileKey, "Keep at HKEY_CURRENT_USER", Value, 0)
End Sub


'Spooler page

Public Sub SetSpoolerEnabled( _
		ByRef Value As Short, _
		Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Anything but 1 is stored as 0.
	If Value <> 1 Then Value = 0
	Utilities.RegSaveSetting(ProfileKey, "Spooler Enabled", Value, 0)
End Sub


'Accounting page

Public Sub SetBillingCodeHidden( _
		ByRef Value As Short, _
		Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Anything but 1 is stored as 0, matching the "1"-only test in BillingCodeHistoryLen's
	' neighbour BillingCodeHidden.
	If Value <> 1 Then Value = 0
	Utilities.RegSaveSetting(ProfileKey, "BillingCode Hidden", Value, 0)
End Sub

Public Sub SetUseBillingCode( _
		ByRef Value As Short, _
		Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Folded to 0/1, but UseBillingCode treats only "0" as off.
	If Value <> 1 Then Value = 0
	Utilities.RegSaveSetting(ProfileKey, "Use BillingCode", Value, 0)
End Sub

Public Sub SetMandatoryBillingCode( _
		ByRef Value As Short, _
		Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' IIf treats any non-zero Short as True, so for example 5 is stored as 1.
	Utilities.RegSaveSetting(ProfileKey, "Mandatory BillingCode", IIf(Value, 1, 0), 0)
End Sub

Public Sub SetDefaultBillingCode( _
		ByRef Value As String, _
		Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	Utilities.RegSaveSetting(ProfileKey, "Default BillingCode", Value, 0)
End Sub

Public Sub SetBillingCodeHistoryLen( _
		ByRef Value As Short, _
		Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Clamped to 0..20, so 25 is stored as 20 and -3 as 0.
	If Value < 0 Then Value = 0
	If Value > 20 Then Value = 20
	Utilities.RegSaveSetting(ProfileKey, "BillingCode HistoryLen", Value, 0)
End Sub

''' <summary>
''' Keeps a most-recent-first list like Chr(1)A Chr(1)B Chr(1), always wrapped in Chr(1). A blank
''' code is ignored, and a history length below 1 clears the list.
''' </summary>
Public Sub SetBillingCodeHistory( _
		ByRef BillingCode As String, _
		Optional ByRef ProfileKey As String = "")
	Dim reg As String
	Dim i As Short
	Dim j As Short
	Dim MaxLen As Short
	BillingCode = Trim(BillingCode)
	If Len(BillingCode) = 0 Then Exit Sub
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	MaxLen = BillingCodeHistoryLen(ProfileKey)
	If MaxLen < 1 Then
		Utilities.RegSaveSetting(ProfileKey, "BillingCode History", "", 0)
		Exit Sub
	End If
	reg = Utilities.RegGetSetting(ProfileKey, "BillingCode History", "", 0)
	If Len(reg) > 0 Then
		' Removes an earlier copy of the code, ignoring case. Adding "B" to Chr(1)A Chr(1)B Chr(1)
		' finds it at 3 and keeps Left(reg, 3) plus Mid(reg, 6), giving Chr(1)A Chr(1).
		i = InStr(1, UCase(reg), UCase(Chr(1) & BillingCode & Chr(1)))
		If i > 0 Then
			reg = Left(reg, i) & Mid(reg, i + Len(BillingCode) + 2)
		End If
		' The new code goes to the front; the delimiter it needs after it is already the first
		' character of reg.
		reg = Chr(1) & BillingCode & reg
		i = 0
		j = 1
		' Walks the delimiters, stopping MaxLen positions past the leading one. With Chr(1)B
		' Chr(1)A Chr(1) and MaxLen 1, i ends at 3 and Left keeps Chr(1)B Chr(1). A shorter list
		' ends with i at its last delimiter and is kept whole.
		While MaxLen >= 0 And j > 0
			i = j
			j = InStr(i + 1, reg, Chr(1))
			MaxLen = MaxLen - 1
		End While
		reg = Left(reg, i)
	Else
		reg = Chr(1) & BillingCode & Chr(1)
	End If
	Utilities.RegSaveSetting(ProfileKey, "BillingCode History", reg, 0)
End Sub

'Spooler page

Public Sub SetSpoolerLastRead( _
		Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Stores the current Import.Time_t value, which SpoolerLastRead returns later.
	Utilities.RegSaveSetting(ProfileKey, "Spooler Last Read", Import.Time_t(), 0)
End Sub

Public Sub SetSpoolerInterval( _
		ByRef Value As Short, _
		Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Intervals outside 1..51 are stored as 6.
	If Value < 1 Or Value > 51 Then Value = 6
	Utilities.RegSaveSetting(ProfileKey, "Spooler Interval", Value, 0)
End Sub

Public Sub SetSpoolerFolder( _
		ByRef Value As String, _
		Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Stored as given, with no check that the folder exists.
	Utilities.RegSaveSetting(ProfileKey, "Spooler Folder", Value, 0)
End Sub

Public Sub SetSpoolerControlFilePattern( _
		ByRef Value As String, _
		Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Stored as given; an empty value is returned as-is, because the "*.ctl" default applies only
	' when the setting is missing.
	Utilities.RegSaveSetting(ProfileKey, "Spooler Control File Pattern", Value, 0)
End Sub

Public Sub SetSpoolerControlFileFormat( _
		ByRef Value As String, _
		Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Stored as given.
	Utilities.RegSaveSetting(ProfileKey, "Spooler File Format", Value, 0)
End Sub



''' <summary>
''' With no name, returns the key stored under "Options\Current Profile", or the module-level
''' default profile value. With a name, it appends " Profile", so "Office" gives "Office Profile".
''' CurrProfileName reverses this.
''' </summary>
Public Function CurrProfileKey( _
						  Optional ByRef ProfileName As String = "") As String
	If Len(ProfileName) = 0 Then
		CurrProfileKey = Utilities.RegGetSetting("Options", "Current Profile", Fax4WinBasics.regValueDefaultProfile, 0)
	Else
		CurrProfileKey = ProfileName & " Profile"
	End If
End Function

''' <summary>
''' Saves the key as the current profile, then loads it directly or asks through the IPC window for
''' a load. With CallIPCom, a second AnyLoadProfile request is sent with window handle 0.
''' </summary>
Public Sub SetCurrProfileKey(ByRef ProfileKey As String, _
							 Optional ByRef CallIPCom As Boolean = True, _
							 Optional ByRef SyncronLoadProfile As Boolean = False)
	
	Dim butVar As Integer
	Dim hWnd As Integer
	
	butVar = CInt(ProfileExisting(ProfileKey))
	' Written before either load request, so any later CurrProfileKey call already returns the new
	' key.
	Utilities.RegSaveSetting("Options", "Current Profile", ProfileKey, 0)
	If SyncronLoadProfile Then
		Fax4WinBasics.LoadProfile(ProfileKey, -1)
	Else
		hWnd = WMCom.IPC.Handle.ToInt32()
		WMCom.IPC.AnyLoadProfile("", hWnd)
	End If
	If CallIPCom Then WMCom.IPC.AnyLoadProfile("", 0)
End Sub

Public Function CurrProfileName( _
						  Optional ByRef ProfileKey As String = "") As String
	CurrProfileName = ""
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Drops the last 8 characters, the length of " Profile", without checking that suffix. "Office
	' Profile" gives "Office", and keys of 8 characters or fewer give "".
	If Len(ProfileKey) > 8 Then CurrProfileName = Left(ProfileKey, Len(ProfileKey) - 8)
End Function

Public Sub SetCurrProfile( _
						  ByRef ProfileName As String)
	' Relies on SetCurrProfileKey's defaults: the IPC notification is sent and the load is not
	' synchronous.
	SetCurrProfileKey(ProfileName & " Profile")
End Sub

''' <summary>
''' Returns the stored default data folder while DirIsWritable accepts it. Otherwise it derives a
''' new folder from the Personal folder, stores it, and returns it without creating it.
''' </summary>
Public Function DefaultDataDir() As String
	Dim baseFolder As String = Trim(Utilities.RegGetSetting("Options", "Default Data Dir", "", 0))
	If Import.DirIsWritable(baseFolder) = 0 Then
		baseFolder = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)
		' A trailing "Dokumente" or "Documents" segment and its backslash are removed, compared
		' case-sensitively. For example, "C:\Users\A\Documents" becomes "C:\Users\A" before the
		' fixed subfolder is appended.
		If Microsoft.VisualBasic.Right(baseFolder, Len("Dokumente")) = "Dokumente" Then
			baseFolder = Microsoft.VisualBasic.Left(baseFolder, Len(baseFolder) - Len("Dokumente") - 1)
		ElseIf Microsoft.VisualBasic.Right(baseFolder, Len("Documents")) = "Documents" Then 
			baseFolder = Microsoft.VisualBasic.Left(baseFolder, Len(baseFolder) - Len("Documents") - 1)
		End If
		baseFolder = baseFolder & "\FenreNo"
		Utilities.RegSaveSetting("Options", "Default Data Dir", baseFolder, 0)
	End If
	DefaultDataDir = baseFolder
End Function

''' <summary>
''' Keeps the stored all-users folder while it exists. Otherwise it creates a fixed subfolder under
''' the all-users documents folder and persists it only if creation succeeds. Failing that, it
''' returns the Personal folder without storing it.
''' </summary>
Public Function DefaultAllUserDataDir() As String
	Dim baseFolder As String = Trim(Utilities.RegGetSetting("Options", "Default AllUsers Data Dir", "", 0))
	If Len(baseFolder) = 0 Or Not Utilities.IsDir(baseFolder) Then
		baseFolder = Localized.allUsersDocumentsDir()
		If Len(baseFolder) > 0 Then
			baseFolder = baseFolder & "\FenreNo"
			If Utilities.CreateNewDirectory(baseFolder) Then
				Utilities.RegSaveSetting("Options", "Default AllUsers Data Dir", baseFolder, 0)
			Else
				baseFolder = ""
			End If
		End If
		If Len(baseFolder) = 0 Then
			baseFolder = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)
		End If
	End If
	DefaultAllUserDataDir = baseFolder
End Function

''' <summary>
''' Restores a form's bounds from "Options\GeometryPixels &lt;form name&gt;", written by
''' StoreFormGeometry with hive -2147483647. Errors are ignored because of On Error Resume Next.
''' </summary>
Public Sub FormGeometry(ByRef CurrForm As System.Windows.Forms.Form)
	On Error Resume Next
	Dim vLeft, vTop, vWidth, vHeight As Integer
	Dim s As String ' Registry Eintrag mit Abmessungen
	Dim semi As Short ' Position des Semikolon des Registry Eintrages
	
	
	s = Utilities.RegGetSetting("Options", "GeometryPixels " & CurrForm.Name, "", -2147483647)
	If Len(s) > 0 Then 'when form geometry was saved
		' Uppercased so the "LEFT=", "TOP=", "WIDTH=", "HEIGHT=" and "SPLITTER=" searches match
		' however the keys were cased. Val reads each number up to the next ";".
		s = UCase(s)
		semi = InStr(1, s, "LEFT=")
		If semi > 0 Then
			semi = semi + 5
			vLeft = Val(Mid(s, semi))
			' Clamped so at least 500 pixels of the form stay on the primary screen. For example,
			' "Left=-50" gives 0, and "Left=1800" on a 1920-pixel screen gives 1420.
			vLeft = Utilities.lMin(Utilities.lMax(vLeft, 0), System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - 500)
		Else
			vLeft = CurrForm.Left
		End If
		
		semi = InStr(1, s, "TOP=")
		If semi > 0 Then
			semi = semi + 4
			vTop = Val(Mid(s, semi))
			vTop = Utilities.lMin(Utilities.lMax(vTop, 0), System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - 500)
		Else
			vTop = CurrForm.Top
		End If
		
		' Only sizable windows take the stored width and height; fixed-border forms keep their
		' designed size.
		If CurrForm.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable Or CurrForm.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow Then
			semi = InStr(1, s, "WIDTH=")
			If semi > 0 Then
				semi = semi + 6
				vWidth = Val(Mid(s, semi))
			Else
				vWidth = CurrForm.Width
			End If
			
			semi = InStr(1, s, "HEIGHT=")
			If semi > 0 Then
				semi = semi + 7
				vHeight = Val(Mid(s, semi))
			Else
				vHeight = CurrForm.Height
			End If
		Else
			vWidth = CurrForm.Width
			vHeight = CurrForm.Height
		End If
		CurrForm.SetBounds(vLeft, vTop, vWidth, vHeight)
		
		Dim fv As cFaxView
		fv = Fax4Win.FaxView()
		If Not fv Is Nothing Then
			If CurrForm.Name = fv.Name Then
				semi = InStr(1, s, "SPLITTER=")
				If semi > 0 Then
					semi = semi + 9
					' The splitter distance is applied only to the fax view form, and only when it
					' lies strictly between 30 and the form width minus 20.
					If Val(Mid(s, semi)) > 30 And Val(Mid(s, semi)) < CurrForm.Width - 20 Then
						fv.ArchiveSplitter.SplitterDistance = Val(Mid(s, semi)) ' Fensterposition einsetzen
					End If
				End If
			End If
		End If
	End If
End Sub

''' <summary>
''' Writes "Left=…;Top=…;Width=…;Height=…", plus ";Splitter=…" for the fax view. Nothing is stored
''' while the form is minimized, maximized or hidden, so the saved value always describes a normal
''' on-screen window.
''' </summary>
Public Sub StoreFormGeometry(ByRef CurrForm As System.Windows.Forms.Form)
	On Error GoTo ENDE
	Dim s As String
	If Not (CurrForm.WindowState = System.Windows.Forms.FormWindowState.Minimized Or CurrForm.WindowState = System.Windows.Forms.FormWindowState.Maximized Or Not CurrForm.Visible) Then
		s = "Left=" & VB6.Format(CurrForm.Left, "0") & ";" & "Top=" & VB6.Format(CurrForm.Top, "0") & ";" & "Width=" & VB6.Format(CurrForm.Width, "0") & ";" & "Height=" & VB6.Format(CurrForm.Height, "0")
		
		Dim fv As cFaxView
		fv = Fax4Win.FaxView()
		If Not fv Is Nothing Then
			If CurrForm.Name = fv.Name Then
				s = s & ";Splitter=" & VB6.Format(fv.ArchiveSplitter.SplitterDistance, "0")
			End If
		End If
		
		Utilities.RegSaveSetting("Options", "GeometryPixels " & CurrForm.Name, s, -2147483647)
	End If
ENDE:
End Sub

Public Function KeepTempFiles() As Boolean
	Dim reg As String
	reg = Utilities.RegGetSetting("Options", "Keep Temp Files", "", 0)
	' "1", "y" or "Y" keep temporary files; any other text, including "yes", does not.
	If reg = "1" Or UCase(reg) = "Y" Then
		KeepTempFiles = True
	Else
		KeepTempFiles = False
	End If
End Function

Public Function SupportMode() As Boolean
	' Both sides are OLE Automation dates, so this holds while the days since SupportModeStart
	' stay below 600. With SupportModeStart at 0, the difference is the whole current date value,
	' well above 600.
	If Date.FromOADate(Now.ToOADate() - SupportModeStart) < Date.FromOADate(600) Then
		SupportMode = True
	ElseIf Len(Utilities.RegGetSetting("Options", "Allways Support Mode", "", 0)) > 0 Then 
		SupportMode = True
		SupportModeStart = Now.ToOADate()
	Else
		SupportMode = False
	End If
End Function

Public Function StartSupportMode() As Boolean
	' Only sets the start time; the function returns its default False.
	SupportModeStart = Now.ToOADate()
End Function

Public Function StopSupportMode() As Boolean
	' Resetting to 0 makes the elapsed time in SupportMode large, so only the always-on setting
	' can keep support mode active.
	SupportModeStart = 0
End Function

' Profile page 'Appearance'

Public Sub SetDefaultDateFormat(ByRef dateFormat As String, _
					   Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Stored without validation; DefaultDateFormat repairs only the "dd.mm.yyyy" pattern.
	Utilities.RegSaveSetting(ProfileKey, "Default Date Format", dateFormat, 0)
End Sub

Public Sub SetDefaultTimeFormat(ByRef timeFormat As String, _
					   Optional ByRef ProfileKey As String = "")
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Stored without validation; DefaultTimeFormat falls back to "HH:mm" only when the value is
	' missing.
	Utilities.RegSaveSetting(ProfileKey, "Default Time Format", timeFormat, 0)
End Sub

Public Function DefaultDateFormat( _
						   Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	DefaultDateFormat = Utilities.RegGetSetting(ProfileKey, "Default Date Format", PrioDateFormatValue, 0)
	' In .NET format strings, lowercase "mm" means minutes, so this pattern is swapped for the
	' month-based "dd.MM.yyyy".
	If DefaultDateFormat = "dd.mm.yyyy" Then DefaultDateFormat = PrioDateFormatValue
End Function

Public Function DefaultTimeFormat( _
						   Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Returns the stored pattern unchanged, or "HH:mm" when none is stored.
	DefaultTimeFormat = Utilities.RegGetSetting(ProfileKey, "Default Time Format", PrioTimeFormatValue, 0)
End Function

Public Function WindowsDateFormat( _
						   Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Reads "sShortDate" from the given International path with hive 0, falling back to
	' "dd.MM.yyyy".
	WindowsDateFormat = Utilities.RegGetSetting("HKEY_USERS/.Default/ControlPanel/International", "sShortDate", PrioDateFormatValue, 0)
End Function

Public Function WindowsTimeFormat( _
						   Optional ByRef ProfileKey As String = "") As String
	If Len(ProfileKey) = 0 Then ProfileKey = CurrProfileKey()
	' Reads "sShortTime" the same way, falling back to "HH:mm".
	WindowsTimeFormat = Utilities.RegGetSetting("HKEY_USERS/.Default/ControlPanel/International", "sShortTime", PrioTimeFormatValue, 0)
End Function

End Module
