' Form hosting file open and save dialogs plus a nested folder-picker wrapper; each show call runs
' DisableWOW then EnableWOW before opening its dialog.
Option Strict Off
Option Explicit On
Friend Class ComDlg
	Inherits System.Windows.Forms.Form
	Dim IsInitializing As Boolean
	
	Public Class mySelector
	    ''' <summary>
	    ''' mySelector owns one FolderBrowserDialog for its lifetime and forwards SelectedPath and
	    ''' Description to it, so values set before ShowDialog preset the dialog.
	    ''' </summary>
	    Dim pSelector As System.Windows.Forms.FolderBrowserDialog
	    Public Sub New()
			pSelector = New System.Windows.Forms.FolderBrowserDialog
	    End Sub
		
		Public Property SelectedPath() As String
			Get
				SelectedPath = pSelector.SelectedPath
			End Get
			
			Set(ByVal Value As String)
				pSelector.SelectedPath = Value
			End Set
		End Property
		
		Public Function ShowDialog() As System.Windows.Forms.DialogResult
			DisableWOW()
			EnableWOW()
			Return pSelector.ShowDialog
		End Function
		
        Public Property Description() As String
            Get
                Description = pSelector.Description
            End Get
            Set(ByVal Value As String)
                pSelector.Description = Value
            End Set
        End Property
	End Class
	
	Public Function ShowOpen() As Boolean

		' Any error while showing the dialog becomes False, the same result as a cancel, so
		' callers cannot tell a failure from a cancellation.
		On Error GoTo ErrHandler
		DisableWOW()
		EnableWOW()
		ShowOpen = (FileOpen.ShowDialog = Windows.Forms.DialogResult.OK)
		Exit Function
		
ErrHandler: 
		ShowOpen = False
	End Function
	
	Public Function ShowSave() As Boolean

		On Error GoTo ErrHandler
		DisableWOW()
		EnableWOW()
		ShowSave = (FileSave.ShowDialog = Windows.Forms.DialogResult.OK)
		Exit Function
		
ErrHandler: 
		ShowSave = False
	End Function
	
	Public Function ShowDialogFileSave() As Boolean
		Return ShowSave()
	End Function
End Class
