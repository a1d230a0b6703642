''' <summary>
''' Constructs the base object first, then runs InitializeComponent.
''' </summary>
Friend Class ProfilesInTaskBar
  Private IsInitializing As Boolean

  <System.Diagnostics.DebuggerNonUserCode()> _
  Public Sub New()
    MyBase.New()
    InitializeComponent()
  End Sub

End Class
