''' <summary>
''' Fits a ListView's first two columns to its visible width, reserving more space when a vertical
''' scrollbar is assumed; the second column takes whatever width the first leaves.
''' </summary>
Module Fax4WinUtils

    Public Sub ColumnResize(ByVal List As ListView)
        ' Spaltengroesse ermitteln
        Dim Scroll As Double = 0
        Dim BEF As ListViewItem = Nothing
        Dim MinCol1Width As Integer
        Dim FullWidth As Integer
        If List.Items.Count > 0 Then BEF = List.Items(0)
        If Not BEF Is Nothing Then
            Scroll = BEF.Index
        End If
        Scroll = Scroll + Utilities.hitListItemIndexAsDouble(List, List.Height - 23)
        ' A scrollbar is assumed only when the summed index is positive and further items remain
        ' beyond it.
        If Scroll > 0 And Scroll + 1 < List.Items.Count Then
            FullWidth = List.Width - 23 ' vertikalen Scrollbalken beachten
        Else
            FullWidth = List.Width - 6 ' vertikalen Scrollbalken beachten
        End If

        If Fax4Win.SendFaxFormLoaded Then
            ' Nutzbreite
            MinCol1Width = 21.0F * Utilities.getTextWidth(Fax4Win.SendFaxForm, "0", Nothing)
        Else
            MinCol1Width = 126
        End If
        ' Column width errors are silently skipped.
        On Error Resume Next
        If List.Columns.Count > 1 Then
            List.Columns(0).Width = Utilities.lMin(MinCol1Width, FullWidth / 2)
            ' For example, 300 wide with a scrollbar gives 277 in total.
            List.Columns(1).Width = FullWidth - List.Columns(0).Width
        End If
    End Sub

End Module
