Module modMain
	''' <summary>
	''' Creates the main window, whose Load event runs the start sequence, and runs the message
	''' loop until it closes.
	''' </summary>
	Sub Main()
		Application.Run(Fax4Win.FaxView())
	End Sub

End Module
