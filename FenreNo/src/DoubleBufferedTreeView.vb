' Tree view that skips background erasing by swallowing &H14 (WM_ERASEBKGND); all other messages
' pass through.
Partial Class DoubleBufferedTreeView

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If m.Msg = &H14 Then
            m.Result = IntPtr.Zero
            Return
        End If
        MyBase.WndProc(m)
    End Sub

End Class
