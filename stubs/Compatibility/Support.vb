' Stand-in for the VB6 compatibility library (Microsoft.VisualBasic.Compatibility.VB6): Support module and
' the enums the project uses.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Enum ShiftConstants As Short
        ShiftMask = 1
        CtrlMask = 2
        AltMask = 4
    End Enum

    Public Enum MouseButtonConstants As Short
        LeftButton = 1
        RightButton = 2
    End Enum

    Public Enum KeyCodeConstants
        vbKeyUp = 38
        vbKeyDown = 40
        vbKeyDelete = 46
    End Enum

    Public Module Support
        Private dpiX, dpiY As Single

        ' VB6 Format: dates follow VB6 date tokens, numbers (and numeric strings) go to Strings.Format.
        Public Function Format(Expression As Object, Optional Style As String = "") As String
            If TypeOf Expression Is Date AndAlso Style <> "" Then Return FormatDate(CDate(Expression), Style)
            If TypeOf Expression Is String AndAlso IsNumeric(Expression) Then Expression = CDbl(Expression)
            Return Strings.Format(Expression, Style)
        End Function

        ' VB6 date tokens (case-insensitive): d dd, m mm (minutes after h or before s), n nn, yy yyyy,
        ' h hh (12-hour with AM/PM), s ss, AM/PM, \x literal, / and : the locale's separators.
        Private Function FormatDate(d As Date, f As String) As String
            Dim sb As New System.Text.StringBuilder, fi = Globalization.DateTimeFormatInfo.CurrentInfo
            Dim ampm As Boolean = f.ToUpper().Contains("AM/PM"), afterH As Boolean, i As Integer = 0
            Do While i < f.Length
                Dim c As Char = Char.ToLower(f(i)), n As Integer = 1
                If c = "\"c AndAlso i + 1 < f.Length Then
                    sb.Append(f(i + 1)) : i += 2 : Continue Do
                ElseIf ampm AndAlso String.Compare(f, i, "AM/PM", 0, 5, True) = 0 Then
                    sb.Append(If(d.Hour < 12, f.Substring(i, 2), f.Substring(i + 3, 2))) : i += 5 : Continue Do
                End If
                Do While "dmnyhs".IndexOf(c) >= 0 AndAlso i + n < f.Length AndAlso Char.ToLower(f(i + n)) = c : n += 1 : Loop
                Select Case c
                    Case "d"c : sb.Append(Pad(d.Day, n)) : afterH = False
                    Case "m"c
                        Dim nx As Integer = f.IndexOfAny("dDmMyYhHnNsS".ToCharArray(), i + n)
                        If afterH OrElse (nx >= 0 AndAlso Char.ToLower(f(nx)) = "s"c) Then sb.Append(Pad(d.Minute, n)) Else sb.Append(Pad(d.Month, n))
                        afterH = False
                    Case "n"c : sb.Append(Pad(d.Minute, n)) : afterH = False
                    Case "y"c : sb.Append(If(n > 2, d.Year.ToString("0000"), (d.Year Mod 100).ToString("00"))) : afterH = False
                    Case "h"c : sb.Append(Pad(If(ampm, (d.Hour + 11) Mod 12 + 1, d.Hour), n)) : afterH = True
                    Case "s"c : sb.Append(Pad(d.Second, n))
                    Case "/"c : sb.Append(fi.DateSeparator)
                    Case ":"c : sb.Append(fi.TimeSeparator)
                    Case Else : sb.Append(f(i))
                End Select
                i += n
            Loop
            Return sb.ToString()
        End Function

        Private Function Pad(v As Integer, n As Integer) As String
            Return If(n > 1, v.ToString("00"), v.ToString())
        End Function

        Private Sub GetDpi()
            If dpiX = 0 Then
                Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
                    dpiX = g.DpiX : dpiY = g.DpiY
                End Using
            End If
        End Sub

        Public Function PixelsToTwipsX(X As Double) As Double
            GetDpi() : Return X * 1440 / dpiX
        End Function

        Public Function PixelsToTwipsY(Y As Double) As Double
            GetDpi() : Return Y * 1440 / dpiY
        End Function

        Public Function TwipsToPixelsX(X As Double) As Double
            GetDpi() : Return X * dpiX / 1440
        End Function

        Public Function TwipsToPixelsY(Y As Double) As Double
            GetDpi() : Return Y * dpiY / 1440
        End Function

        ' Text of a ListBox's or ComboBox's item; "" outside the list, as VB6's List(i).
        Public Function GetItemString(LB As Control, Index As Integer) As String
            Dim items As Collections.IList = CObj(LB).Items
            If Index < 0 OrElse Index >= items.Count Then Return ""
            Return DirectCast(LB, ListControl).GetItemText(items(Index))
        End Function

        Public Function CopyArray(Src As Array) As Array
            If Src Is Nothing Then Return Nothing
            Return DirectCast(Src.Clone(), Array)
        End Function

        ' Modal = 1 shows the form as a dialog over OwnerForm. A dialog that hides itself ends
        ' there, as under .NET; Mono enables the forms it disabled only when the dialog closes,
        ' so they are enabled again here.
        Public Sub ShowForm(Form As Form, Optional Modal As Integer = 0, Optional OwnerForm As Form = Nothing)
            If Modal <> 1 Then Form.Show(OwnerForm) : Return
            Dim Enabled As New List(Of Form)
            For Each Open As Form In Application.OpenForms
                If Open.Enabled Then Enabled.Add(Open)
            Next
            Form.ShowDialog(OwnerForm)
            For Each Open As Form In Enabled
                If Not Open.IsDisposed Then Open.Enabled = True
            Next
        End Sub

        Public Function FontChangeBold(CurrentFont As Font, Bold As Boolean) As Font
            Return New Font(CurrentFont, If(Bold, CurrentFont.Style Or FontStyle.Bold, CurrentFont.Style And Not FontStyle.Bold))
        End Function
    End Module
End Namespace
