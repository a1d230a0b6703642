<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class DoubleBufferedListView
    Inherits System.Windows.Forms.ListView
#Region "Windows Form Designer generated code "

	Public Sub New()
		MyBase.New()
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
	End Sub
#End Region 

End Class
