''' <summary>
''' Dialog whose OK button passes the selected tree node's text to openAndReadOutlook before
''' closing, while Cancel only closes.
''' </summary>
Public Class OutlookFolders


  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    ' With no node selected, OK still returns an OK result but reads nothing.
    If tree_Ordner.SelectedNode IsNot Nothing Then
      Fax4Win.SendFaxForm.DistriFromOutlook.openAndReadOutlook(tree_Ordner.SelectedNode.Text)
    End If
    Me.Close()
  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

End Class
