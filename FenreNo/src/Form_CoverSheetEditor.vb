' Edits a rich-text cover sheet in a modal dialog. The shared CoverSheetEditor function fills the
' form's margin, printer and file fields. Load reads the RTF file into the editor, and Apply or OK
' writes it back to the same path. Toolbar buttons and combo boxes change the font, style, size,
' alignment and indent of the selection, and UpdateSelectionInfo mirrors the selection back onto
' those controls after every selection change, text change and formatting change. Pictures are
' inserted through the clipboard, shrunk to the editor's print width first, and scaled by
' rewriting \picwgoal and \pichgoal in the selected RTF with a few string helpers. Once the form
' is visible, a one-shot timer builds a print document from the stored printer and margins and
' hands it to the editor's WYSIWYG call.
Imports System.Drawing.Printing

Public Class Form_CoverSheetEditor

    ''' <summary>
    ''' All six fields are set before ShowDialog, so Load and the timer see them. The Using block
    ''' disposes the form once the dialog returns, and the caller learns from the result whether OK
    ''' was pressed.
    ''' </summary>
    Public Shared Function CoverSheetEditor(ByVal RtfFile As String, ByVal MarginLeft As Integer, ByVal MarginTop As Integer, ByVal MarginRight As Integer, ByVal MarginBottom As Integer, Optional ByVal PrinterName As String = "Norvato") As DialogResult

        Using frm As New Form_CoverSheetEditor

            frm._MarginLeft = MarginLeft
            frm._MarginTop = MarginTop
            frm._MarginRight = MarginRight
            frm._MarginBottom = MarginBottom
            frm._PrinterName = PrinterName
            frm._RtfFile = RtfFile

            Return frm.ShowDialog

        End Using

    End Function

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A Nothing or empty path leaves the editor empty; otherwise LoadFile reads the file as
        ' RTF.
        If Not String.IsNullOrEmpty(_RtfFile) Then
            RichTextBox_CoverSheet.LoadFile(_RtfFile)
        End If

        ' Every installed family is listed by name, so the name box can show the
        ' SelectionFont.Name that UpdateSelectionInfo reads back.
        Dim Fonts As New Drawing.Text.InstalledFontCollection()
        For Each font As FontFamily In Fonts.Families
            Me.ToolStripComboBox_FontName.Items.Add(font.Name)
        Next
        ' These are only presets; any whole size from 1 to 255 can also be typed, see the
        ' TextUpdate handler.
        Me.ToolStripComboBox_FontSize.Items.AddRange(New String() { _
            "8", "9", "10", "11", _
            "12", "14", "16", "18", _
            "20", "22", "24", "26", _
            "28", "36", "48", "72"})
    End Sub

    Private Sub ToolStripButton_AlignLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_AlignLeft.Click
        RichTextBox_CoverSheet.SelectionAlignment = HorizontalAlignment.Left
    End Sub

    Private Sub ToolStripButton_AlignCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_AlignCenter.Click
        RichTextBox_CoverSheet.SelectionAlignment = HorizontalAlignment.Center
    End Sub

    Private Sub ToolStripButton_AlignRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_AlignRight.Click
        RichTextBox_CoverSheet.SelectionAlignment = HorizontalAlignment.Right
    End Sub

    Private Sub ToolStripButton_DecreaseIndent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_DecreaseIndent.Click
        ' Indent moves in steps of 25 pixels and never goes below 0: at 10, a decrease gives 0,
        ' not -15.
        RichTextBox_CoverSheet.SelectionIndent = Math.Max(0, RichTextBox_CoverSheet.SelectionIndent - 25)
    End Sub

    Private Sub ToolStripButton_IncreaseIndent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_IncreaseIndent.Click
        ' The increase stops at Short.MaxValue, so repeated clicks cannot push the indent past
        ' 32767.
        RichTextBox_CoverSheet.SelectionIndent = Math.Min(Short.MaxValue, RichTextBox_CoverSheet.SelectionIndent + 25)
    End Sub

    Private Sub ToolStripButton_TextBold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_TextBold.Click
        ' SelectionFont is Nothing when the selection spans more than one font, so the toggle does
        ' nothing rather than flattening the mixed fonts into one.
        If RichTextBox_CoverSheet.SelectionFont Is Nothing Then Return
        Dim FontStyle As FontStyle = RichTextBox_CoverSheet.SelectionFont.Style
        ' Only the bold bit flips; italic, underline and strikeout bits stay as they were.
        If (FontStyle And FontStyle.Bold) > 0 Then
            'Remove Bold
            FontStyle = FontStyle And Not FontStyle.Bold
        Else
            'Add Bold
            FontStyle = FontStyle Or FontStyle.Bold
        End If
        ' The Font(prototype, style) constructor keeps family, size and unit, and
        ' UpdateSelectionInfo then sets the button's checked state to match.
        Dim Font As New System.Drawing.Font(RichTextBox_CoverSheet.SelectionFont, FontStyle)
        RichTextBox_CoverSheet.SelectionFont = Font
        UpdateSelectionInfo()
    End Sub

    Private Sub ToolStripButton_Italic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_TextItalic.Click
        If RichTextBox_CoverSheet.SelectionFont Is Nothing Then Return
        Dim FontStyle As FontStyle = RichTextBox_CoverSheet.SelectionFont.Style
        ' Same toggle as bold, applied to the italic bit alone.
        If (FontStyle And FontStyle.Italic) > 0 Then
            'Remove Italic
            FontStyle = FontStyle And Not FontStyle.Italic
        Else
            'Add Italic
            FontStyle = FontStyle Or FontStyle.Italic
        End If
        Dim Font As New System.Drawing.Font(RichTextBox_CoverSheet.SelectionFont, FontStyle)
        RichTextBox_CoverSheet.SelectionFont = Font
        UpdateSelectionInfo()
    End Sub

    Private Sub ToolStripButton_Underline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_TextUnderline.Click
        If RichTextBox_CoverSheet.SelectionFont Is Nothing Then Return
        Dim FontStyle As FontStyle = RichTextBox_CoverSheet.SelectionFont.Style
        ' Same toggle as bold, applied to the underline bit alone.
        If (FontStyle And FontStyle.Underline) > 0 Then
            'Remove Underline
            FontStyle = FontStyle And Not FontStyle.Underline
        Else
            'Add Underline
            FontStyle = FontStyle Or FontStyle.Underline
        End If
        Dim Font As New System.Drawing.Font(RichTextBox_CoverSheet.SelectionFont, FontStyle)
        RichTextBox_CoverSheet.SelectionFont = Font
        UpdateSelectionInfo()
    End Sub

    Private Sub ToolStripButton_Strikethrough_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_TextStrikethrough.Click
        If RichTextBox_CoverSheet.SelectionFont Is Nothing Then Return
        Dim FontStyle As FontStyle = RichTextBox_CoverSheet.SelectionFont.Style
        ' Same toggle as bold, applied to the strikeout bit alone.
        If (FontStyle And FontStyle.Strikeout) > 0 Then
            'Remove Strikeout
            FontStyle = FontStyle And Not FontStyle.Strikeout
        Else
            'Add Strikeout
            FontStyle = FontStyle Or FontStyle.Strikeout
        End If
        Dim Font As New System.Drawing.Font(RichTextBox_CoverSheet.SelectionFont, FontStyle)
        RichTextBox_CoverSheet.SelectionFont = Font
        UpdateSelectionInfo()
    End Sub

    Private Sub ToolStripButton_IncreaseFontSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_IncreaseFontSize.Click
        If RichTextBox_CoverSheet.SelectionFont Is Nothing Then Return
        With RichTextBox_CoverSheet
            ' One point up per click, capped at 72: 71.5 becomes 72, and 72 stays 72.
            .SelectionFont = New Font(.SelectionFont.Name, Math.Min(.SelectionFont.Size + 1, 72), .SelectionFont.Style, .SelectionFont.Unit)
        End With
        UpdateSelectionInfo()
    End Sub

    Private Sub ToolStripButton_DecreaseFontSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_DecreaseFontSize.Click
        If RichTextBox_CoverSheet.SelectionFont Is Nothing Then Return
        With RichTextBox_CoverSheet
            ' One point down per click, floored at 6: 6.5 becomes 6, and 6 stays 6.
            .SelectionFont = New Font(.SelectionFont.Name, Math.Max(.SelectionFont.Size - 1, 6), .SelectionFont.Style, .SelectionFont.Unit)
        End With
        UpdateSelectionInfo()
    End Sub

    Private Sub ToolStripComboBox_FontName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox_FontName.SelectedIndexChanged
        If RichTextBox_CoverSheet.SelectionFont Is Nothing Then Return
        With RichTextBox_CoverSheet
            ' UpdateSelectionInfo shows the font read back, which selects it here again; Mono still
            ' reads the old font of a selection made by the user, so that would undo the choice.
            If ToolStripComboBox_FontName.Text = .SelectionFont.Name Then Return
            ' Size, style and unit carry over; only the family changes.
            .SelectionFont = New Font(ToolStripComboBox_FontName.Text, .SelectionFont.Size, .SelectionFont.Style, .SelectionFont.Unit)
        End With
        UpdateSelectionInfo()
    End Sub

    Private Sub ToolStripComboBox_FontSize_TextUpdate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox_FontSize.TextUpdate
        Dim size As Byte
        ' Byte.TryParse accepts only whole numbers from 0 to 255, and the size > 0 test removes 0.
        ' Typed text such as 300, 12.5 or abc therefore leaves the font alone, while 14 applies at
        ' once, since each keystroke raises TextUpdate.
        If Byte.TryParse(ToolStripComboBox_FontSize.Text, size) AndAlso size > 0 AndAlso RichTextBox_CoverSheet.SelectionFont IsNot Nothing Then
            With RichTextBox_CoverSheet
                ' The family comes from the name box, not from the selection's own font.
                .SelectionFont = New Font(ToolStripComboBox_FontName.Text, size, .SelectionFont.Style, .SelectionFont.Unit)
            End With
            UpdateSelectionInfo()
        End If
    End Sub

    ''' <summary>
    ''' With mixed fonts, the font controls keep their last values, while alignment, the picture
    ''' menu and undo/redo still update.
    ''' </summary>
    Private Sub UpdateSelectionInfo()
        If RichTextBox_CoverSheet.SelectionFont IsNot Nothing Then
            With RichTextBox_CoverSheet.SelectionFont
                Me.ToolStripComboBox_FontName.Text = .Name
                Me.ToolStripComboBox_FontSize.Text = .Size.ToString
                Me.ToolStripButton_TextBold.Checked = (.Style And FontStyle.Bold) > 0
                Me.ToolStripButton_TextItalic.Checked = (.Style And FontStyle.Italic) > 0
                Me.ToolStripButton_TextUnderline.Checked = (.Style And FontStyle.Underline) > 0
                Me.ToolStripButton_TextStrikethrough.Checked = (.Style And FontStyle.Strikeout) > 0
            End With
        End If
        With RichTextBox_CoverSheet
            ' HorizontalAlignment has Left 0, Right 1 and Center 2. Bit 2 therefore marks center
            ' and bit 1 marks right, while Left, having no bit, needs an equality test.
            Me.ToolStripButton_AlignLeft.Checked = (.SelectionAlignment = HorizontalAlignment.Left)
            Me.ToolStripButton_AlignCenter.Checked = (.SelectionAlignment And 2) > 0
            Me.ToolStripButton_AlignRight.Checked = (.SelectionAlignment And 1) > 0

            ' Scaling is offered only when the selected RTF holds \pict and a \picw with a
            ' positive value, so ScalePicture never starts from a zero width.
            Me.ScalePictureToolStripMenuItem.Enabled = ( _
                .SelectedRtf.Contains(RTF_Keyword_PICT) _
                AndAlso GetRTFKeywordIntegerValue(.SelectedRtf, RTF_Keyword_PICW, 0) > 0 _
                )

            Me.ToolStripButton_Undo.Enabled = .CanUndo
            Me.ToolStripButton_Redo.Enabled = .CanRedo
        End With
    End Sub

    ''' <summary>
    ''' Stretches the whole source image into a new bitmap of the given size and returns it; the
    ''' caller disposes the result.
    ''' </summary>
    Private Function ResizeImage(ByVal img As Image, ByVal width As Integer, ByVal height As Integer) As Bitmap
        Dim rect As New Rectangle(0, 0, width, height)
        Dim Result As New Bitmap(width, height)
        ' Copying the source resolution keeps the new pixel size tied to the same DPI as the
        ' original.
        Result.SetResolution(img.HorizontalResolution, img.VerticalResolution)

        Using g As Graphics = Graphics.FromImage(Result)
            ' SourceCopy writes pixels without blending them against the new bitmap's empty
            ' background.
            g.CompositingMode = Drawing.Drawing2D.CompositingMode.SourceCopy
            g.CompositingQuality = Drawing.Drawing2D.CompositingQuality.HighQuality
            g.InterpolationMode = Drawing.Drawing2D.InterpolationMode.HighQualityBicubic
            g.SmoothingMode = Drawing.Drawing2D.SmoothingMode.HighQuality
            g.PixelOffsetMode = Drawing.Drawing2D.PixelOffsetMode.HighQuality

            Using wrapmode As New Drawing.Imaging.ImageAttributes
                ' TileFlipXY mirrors the image past its edges, so the bicubic filter samples image
                ' pixels there instead of background.
                wrapmode.SetWrapMode(Drawing.Drawing2D.WrapMode.TileFlipXY)
                g.DrawImage(img, rect, 0, 0, img.Width, img.Height, GraphicsUnit.Pixel, wrapmode)
            End Using
        End Using

        Return Result
    End Function

    Private Sub ToolStripMenuItem_PictureInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_PictureInsert.Click
        With OpenFileDialog_Image
            If .ShowDialog = DialogResult.OK Then
                Try
                    Using img As Image = Image.FromFile(.FileName)
                        ' Pictures wider than the editor's PrintWidth minus 3 are shrunk with
                        ' their aspect ratio kept: 1000x600 with a limit of 500 gives ratio 0.5
                        ' and 500x300.
                        Dim MaxWidth As Integer = RichTextBox_CoverSheet.PrintWidth - 3
                        If img.Width > MaxWidth Then
                            Dim Ratio As Double = MaxWidth / img.Width
                            Using resized As Bitmap = ResizeImage(img, MaxWidth, CInt(img.Height * Ratio))
                                ' The image reaches the editor through the clipboard, replacing
                                ' whatever the clipboard held, and Paste then inserts it at the
                                ' caret.
                                Clipboard.SetImage(resized)
                            End Using
                        Else
                            Clipboard.SetImage(img)
                        End If
                    End Using
                    RichTextBox_CoverSheet.Paste()
                Catch ex As Exception
                    ' Any failure, such as a file that is not an image, is reported in a message
                    ' box.
                    MsgBox(ex.Message, MsgBoxStyle.Critical)
                End Try
            End If
        End With
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer fires once per showing: it turns itself off first, and VisibleChanged turns it
        ' on again.
        DirectCast(sender, Timer).Enabled = False
        ' Only an installed printer has page settings to lay out; Mono's printer settings throw for
        ' any other name.
        If Not Linq.Enumerable.Contains(Linq.Enumerable.Cast(Of String)(PrinterSettings.InstalledPrinters), _PrinterName) Then Return

        Using oPD As New PrintDocument
            With oPD

                .DefaultPageSettings.PrinterSettings.PrinterName = _PrinterName
                ' Each margin is multiplied by 5.1 and rounded by CInt: 10 gives 51, and 7 gives
                ' 36 from 35.7.
                .DefaultPageSettings.Margins.Left = CInt(_MarginLeft * MillimeterToMarginUnitHorizontal)
                .DefaultPageSettings.Margins.Top = CInt(_MarginTop * MillimeterToMarginUnitVertical)
                .DefaultPageSettings.Margins.Right = CInt(_MarginRight * MillimeterToMarginUnitHorizontal)
                .DefaultPageSettings.Margins.Bottom = CInt(_MarginBottom * MillimeterToMarginUnitVertical)

                ' WYSIWYG receives the configured document before the Using block disposes it.
                RichTextBox_CoverSheet.WYSIWYG(oPD)

            End With
        End Using
        ' Reached only when the printer is installed, so each such tick widens the form by 32
        ' pixels.
        Me.Width += 32
    End Sub

    Private Sub Form1_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then
            ' Enabling the timer here, instead of laying out directly, defers the printer setup
            ' until the form is shown and its message loop runs.
            Timer1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Keywords searched for in the selected RTF; each keyword's value ends at the first of
    ''' RTF_Keyword_Separators.
    ''' </summary>
    Private Const RTF_Keyword_PICT As String = "\pict"
    Private Const RTF_Keyword_PICSCALEX As String = "\picscalex"
    Private Const RTF_Keyword_PICSCALEY As String = "\picscaley"
    Private Const RTF_Keyword_PICW As String = "\picw"
    Private Const RTF_Keyword_PICH As String = "\pich"
    Private Const RTF_Keyword_PICWGOAL As String = "\picwgoal"
    Private Const RTF_Keyword_PICHGOAL As String = "\pichgoal"
    ''' <summary>
    ''' Factor from \picw and \pich units to goal units: 2540 becomes 1440, and 5080 becomes 2880.
    ''' </summary>
    Private Const RTF_PicDimensionToGoal As Double = 1440 / 2540
    ''' <summary>
    ''' A numeric value ends at a space, a line break, the backslash of the next control word or a
    ''' closing brace.
    ''' </summary>
    Private RTF_Keyword_Separators() As Char = {" "c, ChrW(13), ChrW(10), "\"c, "}"c}
    ''' <summary>
    ''' Margins arrive as whole numbers and are multiplied by these factors in Timer1_Tick.
    ''' </summary>
    Private Const MillimeterToMarginUnitHorizontal As Double = 5.1
    Private Const MillimeterToMarginUnitVertical As Double = 5.1
    ''' <summary>
    ''' CoverSheetEditor overwrites all six of these before showing the form, so these defaults
    ''' apply only to a form created some other way.
    ''' </summary>
    Private _MarginLeft As Integer = 10
    Private _MarginTop As Integer = 10
    Private _MarginRight As Integer = 10
    Private _MarginBottom As Integer = 10
    Private _PrinterName As String = "Norvato"
    ''' <summary>
    ''' Nothing unless set; Load and Apply both skip the file when it is Nothing or empty.
    ''' </summary>
    Private _RtfFile As String

    ''' <summary>
    ''' Replaces the text between the keyword and the next separator with value, searching from
    ''' startIndex. When the keyword is absent, it inserts keyword and value at startIndex instead.
    ''' For example, \picwgoal720\pichgoal with value 1440 becomes \picwgoal1440\pichgoal, and with
    ''' no \picwgoal present, inserting just past \pict gives \pict\picwgoal1440 followed by the old
    ''' text.
    ''' </summary>
    Private Function SetRTFKeywordValue(ByVal RTF As String, ByVal keyword As String, ByVal value As Object, Optional ByVal startIndex As Integer = 0) As String
        Dim istart As Integer = RTF.IndexOf(keyword, startIndex)
        Dim iend As Integer
        If istart > -1 Then
            iend = RTF.IndexOfAny(RTF_Keyword_Separators, istart + keyword.Length)
            If iend < 0 Then
                ' A value with nothing ending it cannot be bounded, so it is reported rather than
                ' spliced.
                Throw New FormatException("Invalid RTF: no end marker found.")
            End If
        Else
            istart = startIndex
            iend = startIndex
        End If
        Return RTF.Substring(0, istart) & keyword & value.ToString & RTF.Substring(iend)
    End Function

    ''' <summary>
    ''' Returns the text after the keyword up to the next separator, or Nothing when either the
    ''' keyword or that end is not found. With a Pattern, the regex runs on the text from
    ''' startIndex, and the match index is shifted back to a position in the whole RTF.
    ''' </summary>
    Private Function GetRTFKeywordValue(ByVal RTF As String, ByVal keyword As String, Optional ByVal startIndex As Integer = 0, Optional ByVal Pattern As String = "") As String
        Dim idx As Integer = -1
        If String.IsNullOrEmpty(Pattern) Then
            idx = RTF.IndexOf(keyword, startIndex)
        Else
            Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(RTF.Substring(startIndex), Pattern)
            If m.Success Then
                idx = m.Index + startIndex
            End If
        End If
        If idx < 0 Then
            Return Nothing
        Else
            idx += keyword.Length
            ' The separator search starts one character past the value's start, so a value is at
            ' least one character long: for \picw2540\pich the result is 2540.
            Dim idx_end As Integer = RTF.IndexOfAny(RTF_Keyword_Separators, idx + 1)
            If idx_end < 0 Then
                Return Nothing
            Else
                Return RTF.Substring(idx, idx_end - idx)
            End If
        End If
    End Function

    Private Function GetRTFKeywordIntegerValue(ByVal RTF As String, ByVal keyword As String, Optional ByVal startIndex As Integer = 0) As Integer
        Dim result As Integer
        ' The keyword already begins with a backslash, so the pattern becomes (\\picw[0-9]),
        ' meaning a literal backslash, the word, then a digit. Requiring the digit keeps \picw
        ' from matching inside \picwgoal. A missing value, or one that is not a whole number,
        ' yields 0, which callers treat as absent.
        If Integer.TryParse(GetRTFKeywordValue(RTF, keyword, startIndex, "(\" & keyword & "[0-9])"), result) Then
            Return result
        Else
            Return 0
        End If
    End Function

    Private Sub ScalePictureToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ScalePictureToolStripMenuItem.Click
        Dim rtf As String = RichTextBox_CoverSheet.SelectedRtf
        'we have to keep \picw and \pich unchanged, because they are read-only
        'we only can modify \picscaley and \picscalex, which are used by RichTextBox

        'convert \picscalexX to \picwgoal, \picscaleyY to \pichgoal

        Dim idx As Integer = rtf.IndexOf(RTF_Keyword_PICT)
        If idx >= 0 Then

            ' Both sizes are read starting at the first \pict, so they belong to the first picture
            ' in the selection.
            Dim picw As Integer = GetRTFKeywordIntegerValue(rtf, RTF_Keyword_PICW, idx)
            If picw < 0 Then
                'seems that VB returns negative Integers, which normally means the value + 65536. But how is this handled in RTF???
                picw = picw And 32678
            End If
            Dim pich As Integer = GetRTFKeywordIntegerValue(rtf, RTF_Keyword_PICH, idx)
            If pich < 0 Then
                'seems that VB returns negative Integers, which normally means the value + 65536. But how is this handled in RTF???
                pich = pich And 32678
            End If

            Dim picwgoal, pichgoal As Integer
            ' A picture without an explicit goal gets one from its native size: picw 2540 gives
            ' 1440.
            picwgoal = GetRTFKeywordIntegerValue(rtf, RTF_Keyword_PICWGOAL, idx)
            'calculate
            If picwgoal = 0 Then picwgoal = CInt(picw * RTF_PicDimensionToGoal)
            pichgoal = GetRTFKeywordIntegerValue(rtf, RTF_Keyword_PICHGOAL, idx)
            'calculate
            If pichgoal = 0 Then pichgoal = CInt(pich * RTF_PicDimensionToGoal)

            'RTF_PicScaleMax is utmost 32767; thus, pictures can be scaled down to minimally 2%
            Dim picscalexCurrent As Integer = CInt(Fix((100 / ((picw * RTF_PicDimensionToGoal) / picwgoal)) + 0.5))
            Dim picscaleyCurrent As Integer = CInt(Fix((100 / ((pich * RTF_PicDimensionToGoal) / pichgoal)) + 0.5))

            ' Same formula with 32767 in place of the goal: for picw 5080 it gives 100 / (2880 /
            ' 32767), which rounds to 1138.
            Dim picscalexMin As Integer = CInt(Fix((100 / ((picw * RTF_PicDimensionToGoal) / 32767)) + 0.5))
            Dim picscaleyMin As Integer = CInt(Fix((100 / ((pich * RTF_PicDimensionToGoal) / 32767)) + 0.5))

            ' The dialog receives the current and the 32767-based percents for both axes and
            ' returns the chosen ones in Scaling; on cancel nothing changes.
            Using frm As New Form_CoverSheet_PictureSize(New Size(picscalexCurrent, picscaleyCurrent), New Size(picscalexMin, picscaleyMin))
                If frm.ShowDialog = DialogResult.OK Then
                    picscalexCurrent = frm.Scaling.Width
                    picscaleyCurrent = frm.Scaling.Height
                    ' New goal from the chosen percent; picw 5080 at 50 gives 1440 twips. The
                    ' keyword search starts right after the "\pict" keyword of the picture.
                    rtf = SetRTFKeywordValue(rtf, RTF_Keyword_PICWGOAL, Math.Truncate(picw * picscalexCurrent * RTF_PicDimensionToGoal / 100), idx + RTF_Keyword_PICT.Length)
                    rtf = SetRTFKeywordValue(rtf, RTF_Keyword_PICHGOAL, Math.Truncate(pich * picscaleyCurrent * RTF_PicDimensionToGoal / 100), idx + RTF_Keyword_PICT.Length)
                    ' Writing SelectedRtf replaces the selection, picture included, with the
                    ' rewritten RTF; \picw and \pich stay as they were read.
                    RichTextBox_CoverSheet.SelectedRtf = rtf
                End If
            End Using
        End If

    End Sub

    Private Sub RichTextBox_CoverSheet_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTextBox_CoverSheet.SelectionChanged
        ' Keeps the toolbar in step with the caret as it moves.
        UpdateSelectionInfo()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("it")
        Me.Controls.Clear()
        Me.InitializeComponent()
    End Sub

    Private Sub ToolStripButton_Undo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_Undo.Click
        RichTextBox_CoverSheet.Undo()
    End Sub

    Private Sub RichTextBox_CoverSheet_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBox_CoverSheet.TextChanged
        ' Refreshes undo/redo availability and the picture menu after each edit.
        UpdateSelectionInfo()
    End Sub

    Private Sub ToolStripButton_Redo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton_Redo.Click
        RichTextBox_CoverSheet.Redo()
    End Sub

    Private Sub Button_Apply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Apply.Click
        ' As at loading, a Nothing or empty path has no file behind it.
        If Not String.IsNullOrEmpty(_RtfFile) Then
            ' SaveFile writes RTF back to the path the file was loaded from, overwriting it.
            Me.RichTextBox_CoverSheet.SaveFile(_RtfFile)
        End If
    End Sub

    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        ' Saves first; setting DialogResult then closes the modal form and returns OK to
        ' CoverSheetEditor.
        Button_Apply_Click(sender, e)
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
