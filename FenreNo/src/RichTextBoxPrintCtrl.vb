Option Explicit On
Imports System.Runtime.InteropServices

''' <summary>
''' Extends RichTextBox so its text can be wrapped at a printer page's printable width, and paints a
''' colored band to the right of that width once both a print width and a print height are set.
''' </summary>
Public Class RichTextBoxPrintCtrl
    Inherits System.Windows.Forms.RichTextBox

#Region "API Constants"
    ''' <summary>
    ''' Win32 message numbers; the EM_ values are offsets from WM_USER and are understood by the
    ''' rich edit control.
    ''' </summary>
    Const WM_PAINT As Int32 = &HF
    Const WM_USER As Int32 = &H400
    Const EM_SETTARGETDEVICE As Int32 = WM_USER + 72
    Const EM_GETSCROLLPOS As Int32 = WM_USER + 221
#End Region

#Region "API Declarations"
    ''' <summary>
    ''' Overload for EM_GETSCROLLPOS, where the control writes the current scroll offset into the
    ''' POINT passed by reference.
    ''' </summary>
    <DllImport("user32.dll", CharSet:=CharSet.Ansi, SetLastError:=True, _
    EntryPoint:="SendMessage")> _
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As Int32, _
    ByVal wParam As Int32, ByRef lParam As POINT) As Int32
    End Function

    ''' <summary>
    ''' Overload for messages whose wParam and lParam are plain integers, such as EM_SETTARGETDEVICE
    ''' with a device context and a line width in twips.
    ''' </summary>
    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True, _
    EntryPoint:="SendMessage")> _
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As Int32, _
    ByVal wParam As Int32, ByVal lParam As Int32) As Int32
    End Function

    ''' <summary>
    ''' Returns a device context handle for the named printer, or zero if none could be created.
    ''' </summary>
    <DllImport("gdi32.dll", CharSet:=CharSet.Auto, SetLastError:=True, _
    EntryPoint:="CreateDC")> _
    Private Shared Function CreateDC(ByVal lpDriverName As String, _
    ByVal lpDeviceName As String, ByVal lpOutput As Int32, _
    ByVal lpInitData As Int32) As Int32
    End Function

    <DllImport("gdi32.dll", SetLastError:=True, EntryPoint:="DeleteDC")> _
    Private Shared Function DeleteDC(ByVal hdc As Int32) As Boolean
    End Function
#End Region

    Private _PrintWidth As Int32
    Private _PrintHeight As Int32
    ''' <summary>
    ''' Printer device context currently given to the control; it is kept alive while the control
    ''' may use it and is deleted only when replaced or on Dispose.
    ''' </summary>
    Private _TargetDC As Int32

    Property PrintWidth() As Int32
        Get
            Return _PrintWidth
        End Get
        Set(ByVal Value As Int32)
            ' Repaints only on a real change; the repaint redraws the band at the new width.
            If Value <> _PrintWidth Then
                _PrintWidth = Value
                Invalidate()
            End If
        End Set
    End Property

    Property PrintHeight() As Int32
        Get
            Return _PrintHeight
        End Get
        Set(ByVal Value As Int32)
            ' Height only gates drawing in WndProc, where both values must be above zero, but a
            ' change still forces a repaint.
            If Value <> _PrintHeight Then
                _PrintHeight = Value
                Invalidate()
            End If
        End Set
    End Property

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        ' The base class paints the text first, so the band drawn afterwards lies on top of it.
        MyBase.WndProc(m)

        Select Case m.Msg
            Case WM_PAINT

                ' Create Graphics Object from control
                Using Gr As Drawing.Graphics = CreateGraphics()

                    ' Only draw if valid dimensions have been set
                    If (_PrintWidth > 0 AndAlso _PrintHeight > 0) Then

                        ' Get current scroll position
                        Dim ptScroll As New POINT
                        ' The band's left edge is shifted by the horizontal scroll offset to stay
                        ' aligned with the text; a print width of 650 with scroll x of 50 puts it
                        ' at 600.
                        SendMessage(m.HWnd, EM_GETSCROLLPOS, 0, ptScroll)

                        ' Paint background color
                        Using Brush As New Drawing.SolidBrush(SystemColors.GradientInactiveCaption)
                            ' Short.MaxValue as width and height carries the fill past the right
                            ' and bottom edges of the client area.
                            Gr.FillRectangle(Brush, _PrintWidth - ptScroll.x, 0, Short.MaxValue, Short.MaxValue)
                        End Using

                        Using Bshpink As Drawing.SolidBrush = New Drawing.SolidBrush(System.Drawing.Color.Fuchsia)
                            Using p As New Drawing.Pen(Bshpink)

                            End Using
                        End Using

                    End If
                End Using

        End Select

    End Sub

    ''' <summary>
    ''' Wraps the text at the printable width of the document's printer and returns that width in
    ''' twips; it also sets PrintWidth and PrintHeight so the band appears.
    ''' </summary>
    Public Shadows Function WYSIWYG(ByVal myPrintDocument As Drawing.Printing.PrintDocument) As Int32

        Dim widthTwips As Int32
        Dim hDC As Int32
        Dim wDpi As Single
        Dim hDpi As Single

        ' Get screen resolution
        Using Gr As Drawing.Graphics = Me.CreateGraphics()
            wDpi = Gr.DpiX
            hDpi = Gr.DpiY
        End Using

        With myPrintDocument

            ' Create hDC to default printer based on Print Document
            ' via Printer class
            hDC = CreateDC(Nothing, .DefaultPageSettings.PrinterSettings.PrinterName(), 0, 0)

            ' Take orientation into account to get correct
            ' Printable Width and calulate Twips-Per-Screen pixel
            If .DefaultPageSettings.Landscape Then
                ' In landscape the paper's height becomes the printable width, and the twips
                ' factor uses the vertical DPI instead of the horizontal one.
                _PrintWidth = .DefaultPageSettings.PaperSize.Height - (.DefaultPageSettings.Margins.Right + .DefaultPageSettings.Margins.Left)
                _PrintHeight = .DefaultPageSettings.PaperSize.Width - (.DefaultPageSettings.Margins.Bottom + .DefaultPageSettings.Margins.Top)
                widthTwips = (.DefaultPageSettings.PaperSize.Height - (.DefaultPageSettings.Margins.Right + .DefaultPageSettings.Margins.Left)) * (1440.0! / hDpi)
            Else
                _PrintWidth = .DefaultPageSettings.PaperSize.Width - (.DefaultPageSettings.Margins.Right + .DefaultPageSettings.Margins.Left)
                _PrintHeight = .DefaultPageSettings.PaperSize.Height - (.DefaultPageSettings.Margins.Bottom + .DefaultPageSettings.Margins.Top)
                ' Page sizes and margins are in hundredths of an inch; a page 850 wide with
                ' margins of 100 on each side gives 650, and at 96 DPI the factor 1440 / 96 = 15
                ' gives 9750 twips.
                widthTwips = (.DefaultPageSettings.PaperSize.Width - (.DefaultPageSettings.Margins.Right + .DefaultPageSettings.Margins.Left)) * (1440.0! / wDpi)
            End If

        End With

        ' Set the target device and the line width of the text
        SendMessage(Me.Handle, EM_SETTARGETDEVICE, hDC, widthTwips)

        ' Release the previous target device context
        If _TargetDC <> 0 Then DeleteDC(_TargetDC)
        ' The old context is deleted only after the control has switched to the new one, so it
        ' never holds a deleted handle; the fields were set directly rather than through the
        ' property setters, so the Invalidate that follows is what repaints the band.
        _TargetDC = hDC

        ' Refresh the control
        Invalidate()

        ' Callers receive the same twips width that was sent to the control.
        Return widthTwips

    End Function

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Resetting the handle to zero stops a second Dispose call from deleting it again.
        If _TargetDC <> 0 Then
            DeleteDC(_TargetDC)
            _TargetDC = 0
        End If
    End Sub

    ''' <summary>
    ''' Two 32-bit integers, x then y, matching the Win32 POINT layout that EM_GETSCROLLPOS fills.
    ''' </summary>
    Private Structure POINT
        Public x As Int32
        Public y As Int32
    End Structure

End Class
