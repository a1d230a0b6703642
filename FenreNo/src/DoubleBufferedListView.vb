Partial Class DoubleBufferedListView

End Class
