Module modMain
	''' <summary>
	''' Empty entry point. Running Main does nothing.
	''' </summary>
	Sub Main()
	End Sub

End Module
