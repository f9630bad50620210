''' <summary>
''' Shows the commentary for a chosen text range in a RichTextBox and lets the user open a verse
''' from it. On load the ListView is filled with the saved choice. Checking exactly one item saves
''' that index to local settings, turns the item's Tag into a verse range and calls CommentaryLoad.
''' CommentaryLoad rebuilds the box from database entries and records each hot verse in the Htag
''' array, which is the state shared with the mouse handler. A mouse-down on text in the hot-verse
''' color looks up its Htag entry and shows FrmTextLookup at that verse.
''' </summary>
Public Class FrmCommentary
#Region "Class Variables / Properties"

    ''' <summary>
    ''' Hot-verse spans written by CommentaryLoad: each entry holds the verse's Refx and the start
    ''' and length of its text in RtxCommentary, and the array is rebuilt from empty on every load.
    ''' </summary>
    Dim Htag() As StructHtag
    ''' <summary>
    ''' Count of filled Htag entries, which is also the index the next hot verse is written to.
    ''' </summary>
    Dim HtagMax As Integer
    Dim Htagx As Integer
    ''' <summary>
    ''' One lookup window kept for the form's lifetime and reused on every click, so repeated clicks
    ''' update and reactivate the same instance.
    ''' </summary>
    Private FrmTextLookup As New FrmText


#End Region

#Region "Form Matters"

#Region "Form Load / Unload"

    Private Sub FrmCommentary_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed

        ' Clear the form out of memory.
        MyBase.Dispose()

    End Sub

    Private Sub FrmCommentary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Fill the ListView to match TVF.

        TextxPop(LsvTextx, Nothing, Nothing, SettingsLocal(0, EnumSettingsLocal.CommentaryTextX).Int, 0, -1, False, True, True, False)

        ' Force ItemChecked event.
        LsvTextx.Initialized = True

    End Sub

#End Region

#End Region

#Region "Rich Text Box"

    ''' <summary>
    ''' Only verse numbers are drawn in the hot-verse color, so clicks on commentary paragraphs end
    ''' at the first check. Colors are compared as Win32 values so a named color matches an equal
    ''' RGB value.
    ''' </summary>
    Private Sub RtxCommentary_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles RtxCommentary.MouseDown

        Dim selstart As Long
        Dim tag() As Integer

        ' Handle text clicks.
        If ColorTranslator.ToWin32(RtxCommentary.SelectionColor) <> ColorTranslator.ToWin32(SettingsColors(0, EnumSettingsColors.CommentaryHotVerse).Color) Then Exit Sub

        ' Get the current selected character position.
        selstart = RtxXySelstart(RtxCommentary, e.X, e.Y)

        ' Get the tag info.
        tag = HtagRtxFind(RtxCommentary, selstart, Htag, 3)
        ' No Htag span covers the clicked position; otherwise tag(0) is the Htag index used below.
        If tag Is Nothing Then Exit Sub

        ' Show the FrmText.
        With FrmTextLookup
            ' PublicRefx is set before Show so the window opens at the clicked verse, and Owner
            ' keeps it above this form.
            .PublicRefx = Htag(tag(0)).Location.Refx
            .Owner = Me
            .Show()
            .Activate()
        End With

    End Sub

#End Region

#Region "List View"

    ''' <summary>
    ''' Runs on every check change, including the one forced at load. It acts only when exactly one
    ''' item is checked, so states with zero or several checked items do nothing.
    ''' </summary>
    Private Sub LsvTextx_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles LsvTextx.ItemChecked

        ' Static, so it keeps the last loaded index between calls; -1 means nothing has loaded
        ' yet, which lets the first single check always load.
        Static itemx As Integer = -1
        Dim range As StructRange

        ' Exit quick if more than one highlighted.
        If LsvTextx.CheckedItems.Count <> 1 Then Exit Sub

        ' Exit quick if already at that Chapter.
        If LsvTextx.CheckedItems(0).Index = itemx Then Exit Sub
        itemx = LsvTextx.CheckedItems(0).Index

        ' Save the selected Text as last used.
        UpdateCursor(True, Cursors.WaitCursor)
        ' The stored index is what Load passes to TextxPop next time, restoring this choice.
        SettingsLocal(0, EnumSettingsLocal.CommentaryTextX).Int = LsvTextx.CheckedItems(0).Index
        SettingsSave(0, SettingsLocalFile, SettingsLocal)

        ' Load the commentary.
        range = TextxToRange(LsvTextx.CheckedItems(0).Tag)
        ' Only the custom low and high Refx of the range are used.
        CommentaryLoad(range.CustomRefxLow, range.CustomRefxHigh)

        ' Restore cursor.
        UpdateCursor(True, Cursors.Default)

    End Sub

#End Region

#Region "Verses"

    ''' <summary>
    ''' Rebuilds RtxCommentary from the commentary entries between RefxLow and RefxHigh and refills
    ''' Htag with the hot-verse spans the mouse handler searches. Each entry is added at the caret
    ''' through SelectedText or SelectedRtf, so the font, indent and color set before each insert
    ''' decide its format.
    ''' </summary>
    Private Sub CommentaryLoad(ByVal RefxLow As Integer, ByVal RefxHigh As Integer)

        Dim indent As Long
        Dim tabstops(0) As Integer
        Dim fontsize As Single
        Dim commentarys() As StructCommentary = Nothing
        Dim commentary As StructCommentary
        Dim stylex As String = "{\rtf1\ansi\ansicpg1252\deff0\deflang1033 "
        Dim written As Boolean
        Dim paras() As String
        Dim para As String
        Dim done As Integer
        Dim chapterkey As Integer

        ' Compose Font Table.
        RtxCommentary.Rtf = stylex & RtfFontTable(False) & RtfColorTable()
        fontsize = SettingsFonts(0, EnumSettingsFonts.Text).Font.Size
        ' One indent step scales with the text font: a 12-point font gives 30 and an 18-point font
        ' gives 45. It is used for level indents, the hanging indent and the single tab stop.
        indent = 30 * (fontsize / 12)
        tabstops(0) = indent

        ' Reset Htag array.
        Erase Htag
        HtagMax = 0

        ' Poll Chapter Zero if nothing here.
        chapterkey = Verse(RefxLow).ChapterKey + 1
        Do
            commentarys = CommentaryDbread(New StructRange With {.Type = EnumRangeType.Custom, .CustomRefxLow = RefxLow, .CustomRefxHigh = RefxHigh}, True, True, True)
            If commentarys IsNot Nothing Then Exit Do
            chapterkey -= 1
            RefxLow = Chapter(chapterkey).RefxLow
        Loop

        ' Lock the RichTextBox.
        LockWindowUpdate(RtxCommentary.Handle)

        ' Fill RichTextBox with Text.
        RtxCommentary.Clear()

        ' Fill the RichTextBox.
        For Each commentary In commentarys
            done += 1
            UpdateProgress(True, done, commentarys.Length, "")

            ' Turn half-line tags into paragraph marks.
            commentary.Comment = commentary.Comment.Replace("├Halfline┤", "¶")

            ' Convert Text to RTF.
            commentary.Comment = RtzToRtf(commentary.Comment)

            ' Reset RichTextBox.
            RtxReset(RtxCommentary, SettingsFonts(0, EnumSettingsFonts.Text).Font, SettingsColors(0, EnumSettingsColors.Used0).Color)

            ' Cases are tested in order and the first true one wins: hot entries first, then
            ' entries with a blank Level, then labelled entries with Levelx above zero. An entry
            ' matching none is not written.
            Select Case True
                Case commentary.Hot

                    ' New Htag.
                    ReDim Preserve Htag(HtagMax)

                    ' What we are looking for.
                    Htag(HtagMax).Location.Refx = commentary.RefxLow
                    Htag(HtagMax).Code = EnumHtagCode.Verse
                    ' The span starts at the caret, before the verse number is inserted.
                    Htag(HtagMax).Selstart = RtxCommentary.SelectionStart

                    ' Hot verse number.
                    With RtxCommentary
                        ' With the hanging indent, wrapped lines sit one step right of the number;
                        ' for example, Levelx 2 with a step of 30 puts the first line at 30 and
                        ' later lines at 60.
                        .SelectionIndent = indent * (commentary.Levelx - 1)
                        .SelectionHangingIndent = indent
                        .SelectionFont = FontSet(SettingsFonts(0, EnumSettingsFonts.Text).Font.Name, fontsize * 0.6, False, False, True)
                        .SelectionColor = SettingsColors(0, EnumSettingsColors.CommentaryHotVerse).Color
                        .SelectedText = RefxFormat(commentary.RefxLow, commentary.RefxHigh, EnumRefStyle.VerseNbr)
                    End With

                    ' Revert "part" tags to "\" so Rtf can process.
                    commentary.Comment = commentary.Comment.Replace("├", "\")
                    commentary.Comment = commentary.Comment.Replace("┤", " ")

                    ' Split the Commentary.
                    paras = commentary.Comment.Split(New String() {"¶"}, System.StringSplitOptions.RemoveEmptyEntries)
                    For Each para In paras
                        With RtxCommentary
                            .SelectionFont = FontSet(SettingsFonts(0, EnumSettingsFonts.Text).Font.Name, fontsize, False, False, False)
                            .SelectionColor = SettingsColors(0, EnumSettingsColors.Used0).Color
                            .SelectedText = vbTab
                            ' Each fragment is wrapped in the header and a closing brace so
                            ' SelectedRtf receives a complete RTF document.
                            .SelectedRtf = stylex & para & "}"

                            ' Whitespace
                            .SelectionFont = FontSet(SettingsFonts(0, EnumSettingsFonts.Text).Font.Name, fontsize * 0.5, False, False, False)
                            .SelectedText = vbLf
                        End With
                    Next para

                    ' Close off this hot verse.
                    Htag(HtagMax).Sellength = RtxCommentary.SelectionStart - Htag(HtagMax).Selstart
                    HtagMax += 1
                    written = True

                Case commentary.Level.Trim() = String.Empty

                    ' Real Commentary
                    commentary.Comment = commentary.Comment.Replace("¶", "\par ")
                    With RtxCommentary
                        ' Indented by full Levelx steps with no hanging indent, so plain
                        ' commentary starts one step right of where hot and labelled entries of
                        ' the same level start.
                        .SelectionIndent = indent * commentary.Levelx
                        .SelectionHangingIndent = 0
                        .SelectionFont = FontSet(SettingsFonts(0, EnumSettingsFonts.Text).Font.Name, fontsize, False, False, False)
                        .SelectionColor = SettingsColors(0, EnumSettingsColors.Used0).Color
                        .SelectedRtf = stylex & commentary.Comment & "}"
                        .SelectedText = vbLf
                    End With

                    ' Flag.
                    written = True

                Case commentary.Levelx > 0

                    With RtxCommentary

                        ' Some whitespace if needed.
                        If written Then
                            written = False
                            .SelectionFont = FontSet(SettingsFonts(0, EnumSettingsFonts.Text).Font.Name, fontsize * 0.5, False, False, False)
                            .SelectedText = vbLf
                        End If

                        ' Other (Special) Commentarys.
                        .SelectionIndent = indent * (commentary.Levelx - 1)
                        .SelectionHangingIndent = indent
                        .SelectionFont = FontSet(SettingsFonts(0, EnumSettingsFonts.Text).Font.Name, fontsize, True, False, False)
                        .SelectionColor = SettingsColors(0, EnumSettingsColors.Used0).Color
                        ' The bold label is followed by a tab so the comment text lines up at the
                        ' tab stop.
                        .SelectedText = commentary.Level & vbTab
                        .SelectedRtf = stylex & commentary.Comment & "}"
                        .SelectedText = vbLf
                    End With

            End Select

        Next commentary

        ' Set Tabstops before we leave.
        With RtxCommentary
            ' The one tab stop is applied to all text at once by selecting everything. The caret
            ' is then returned to the start with nothing selected.
            .SelectionStart = 0
            .SelectionLength = RtxCommentary.Text.Length
            .SelectionTabs = tabstops
            .SelectionStart = 0
            .SelectionLength = 0

            ' Restore Window draw.
            LockWindowUpdate(IntPtr.Zero)
        End With

        ' Close out the UI.
        UpdateProgress(True, 0L, 0L, "")

    End Sub


#End Region

End Class
