' Asks for proxy credentials and hands them to the native client library. GetAsync lays the form
' out for basic or NTLM login by collapsing or restoring the domain row, then shows it. OK builds
' a user:password string, can store it encoded in the current user's registry, and passes it to
' the native setter. Cancel passes an empty string instead, and Enter in either text box routes to
' OK.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Friend Class ProxyAuthentication
	Inherits System.Windows.Forms.Form
       Private Declare Function SetProxyAuthString Lib "NorvatoClient.dll" Alias "?xmitSetProxyAuthString@@YGXPBD@Z" (ByVal UserPasswordString As String) As Integer
       Private Declare Function AsyncGetProxyAuth Lib "NorvatoClient.dll" Alias "?fax4winAsyncGetProxyAuth@@YGHPBD@Z" (ByVal TriedUserPasswordString As String) As Integer
       Dim Cancelled As Boolean = False
	''' <summary>
	''' True while the domain row is laid out; GetAsync checks it so each switch moves the controls
	''' only once.
	''' </summary>
	Dim PreparedForNTLM As Boolean = True
	Dim DomainRowHeight As Short
	Private Sub ProxyAuthentication_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		OKButton.Enabled = False
		' Hiding the domain row moves StoreAuthorization up by exactly the row height, onto
		' Domain.Top, so equal tops mean basic mode and different tops mean NTLM mode.
		PreparedForNTLM = (StoreAuthorization.Top <> Domain.Top)
	End Sub
	Private Sub OKButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OKButton.Click
		Dim UserPasswordString As String
		Dim Authorization As String
		Dim AuthString As String
		' An empty user name is refused: the button is disabled again and nothing is stored or
		' sent.
		If VB.Len(ProxyUserName.Text) = 0 Then
			OKButton.Enabled = False
			Exit Sub
		End If
		' With domain CORP, user ann and password pw, this gives CORP\ann:pw; without the domain
		' row it gives ann:pw.
		If Domain.Visible Then
			UserPasswordString = Domain.Text & "\" & ProxyUserName.Text & ":" & ProxyPassword.Text
			Authorization = "NTLM"
		Else
			UserPasswordString = ProxyUserName.Text & ":" & ProxyPassword.Text
			Authorization = "BASIC"
		End If
		' The stored value is the scheme, a # and the encoded string, such as NTLM#...; leaving
		' the box unchecked overwrites any earlier stored value with an empty string.
		If StoreAuthorization.CheckState = System.Windows.Forms.CheckState.Checked Then
			AuthString = Authorization & "#" & Xmit.EncodeAuthorization(UserPasswordString, VB.Len(UserPasswordString))
			Call Utilities.RegSaveSetting("Server Connection", "Proxy Authorization", AuthString, Microsoft.Win32.RegistryHive.CurrentUser)
		Else
			Call Utilities.RegSaveSetting("Server Connection", "Proxy Authorization", "", Microsoft.Win32.RegistryHive.CurrentUser)
		End If
           ' The native layer gets the plain string, not the encoded one.
           SetProxyAuthString(UserPasswordString)
		Me.Close()
	End Sub
	Private Sub CancelButton_Renamed_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CancelButton_Renamed.Click
		Dim UserPasswordString As String
		ProxyUserName.Text = ""
		ProxyPassword.Text = ""
		Domain.Text = ""
		UserPasswordString = ""
           SetProxyAuthString(UserPasswordString)
		Me.Close()
	End Sub
	Private Sub ProxyUserName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ProxyUserName.TextChanged
		OKButton.Enabled = VB.Len(ProxyUserName.Text) > 0
	End Sub
	Private Sub ProxyUserName_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ProxyUserName.KeyDown
		Dim KeyCode As Short = eventArgs.KeyCode
		Dim Shift As Short = eventArgs.KeyData \ &H10000
		' Enter submits when a user name is present; otherwise focus moves to the password box.
		If KeyCode = System.Windows.Forms.Keys.Enter Then
			If VB.Len(ProxyUserName.Text) > 0 Then
				Call OKButton_Click(OKButton, New System.EventArgs())
			Else
				ProxyPassword.Focus()
			End If
		End If
	End Sub
	Private Sub ProxyPassword_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles ProxyPassword.KeyDown
           Dim KeyCode As Short = eventArgs.KeyCode
           Dim Shift As Short = eventArgs.KeyData \ &H10000
		If KeyCode = System.Windows.Forms.Keys.Enter Then
			If VB.Len(ProxyUserName.Text) > 0 Then
                   Call OKButton_Click(OKButton, New EventArgs())
			Else
				ProxyUserName.Focus()
			End If
		End If
       End Sub
       Public Sub GetAsync(ByVal Proxy As String, ByVal Description As String, Optional ByVal NTLM As Boolean = False) ' We don't have to do anything with Description
           ' DomainRowHeight is the height of the domain row, measured while it is shown. For
           ' example, Domain.Top 100 and StoreAuthorization.Top 124 give 24, so hiding the domain
           ' moves the checkbox and buttons up by 24 and shrinks the form by 24.
           If PreparedForNTLM Then DomainRowHeight = StoreAuthorization.Top - Domain.Top
           ' A branch only runs when the requested mode differs from the current layout, so
           ' repeated calls with the same flag never shift the controls twice.
           If NTLM And Not PreparedForNTLM Then
               PreparedForNTLM = True
               Domain.Visible = True
               DomainLabel.Visible = True
               StoreAuthorization.Top = StoreAuthorization.Top + DomainRowHeight
               OKButton.Top = OKButton.Top + DomainRowHeight
               CancelButton_Renamed.Top = OKButton.Top
               Me.Height = Me.Height + DomainRowHeight
           ElseIf Not NTLM And PreparedForNTLM Then
               PreparedForNTLM = False
               Domain.Visible = False
               DomainLabel.Visible = False
               StoreAuthorization.Top = StoreAuthorization.Top - DomainRowHeight
               OKButton.Top = OKButton.Top - DomainRowHeight
               CancelButton_Renamed.Top = OKButton.Top
               Me.Height = Me.Height - DomainRowHeight
           End If
           ' A positive stored value hides the store checkbox; an empty or non-numeric value gives
           ' Val 0 and leaves it unchanged.
           If Val(RegGetSetting("Server Connection", "Hide Checkbox in Proxy Auth", "", 0)) > 0 Then StoreAuthorization.Visible = False
           HostName.Text = Proxy
           ' Show runs Load on first display. Focus is set afterwards because a control on a form
           ' that is not yet shown cannot take it.
           Me.Show()
           Me.Refresh()
           Me.Activate()
           ProxyUserName.Focus()
           Me.BringToFront()
       End Sub
   End Class
