''' <summary>
''' Asks the cover sheet editor's user for a picture's horizontal and vertical scale in percent.
''' Current is the scale the picture has now; Min is the caller's bound per axis (the scale at
''' which the picture reaches the RTF size limit), which neither value may pass.
''' </summary>
Friend Class Form_CoverSheet_PictureSize
    Inherits Form

    Private ScaleX As New NumericUpDown With {.Minimum = 1, .Location = New Point(120, 12)}
    Private ScaleY As New NumericUpDown With {.Minimum = 1, .Location = New Point(120, 44)}

    Public Sub New(ByVal Current As Size, ByVal Min As Size)
        ScaleX.Maximum = Math.Max(1, Min.Width)
        ScaleY.Maximum = Math.Max(1, Min.Height)
        ScaleX.Value = Math.Max(1, Math.Min(Current.Width, ScaleX.Maximum))
        ScaleY.Value = Math.Max(1, Math.Min(Current.Height, ScaleY.Maximum))
        Dim OK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(12, 84)}
        Dim Cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(120, 84)}
        Controls.AddRange(New Control() {New Label With {.Text = "Width (%)", .Location = New Point(12, 14)}, ScaleX, _
                                         New Label With {.Text = "Height (%)", .Location = New Point(12, 46)}, ScaleY, OK, Cancel})
        Text = "Picture Size"
        FormBorderStyle = FormBorderStyle.FixedDialog
        ClientSize = New Size(260, 120)
        AcceptButton = OK
        CancelButton = Cancel
    End Sub

    Public ReadOnly Property Scaling As Size
        Get
            Return New Size(CInt(ScaleX.Value), CInt(ScaleY.Value))
        End Get
    End Property
End Class
