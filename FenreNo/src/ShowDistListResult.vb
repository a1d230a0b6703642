''' <summary>
''' Form that refits ListView1's columns whenever the form is resized and sorts the list by
''' whichever column header is clicked, using the shared utility routines.
''' </summary>
Public Class ShowDistListResult

    Private Sub ShowDistListResult_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Fax4WinUtils.ColumnResize(ListView1)
    End Sub

    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        ListViewUtils.SortListView(ListView1, e.Column, True)
    End Sub

End Class
