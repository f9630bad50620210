' Reads checked verses aloud with a speech synthesizer and shows the text as it is spoken,
' colouring keywords word by word. On load the form builds an RTF header in Codes and fills the
' range combo. Picking a range lists its verses as checkable items. Play walks the checked items,
' parses each verse into words, shows its reference and passes the text to SpeechQuote. The
' SpeakProgress handler then uses the shared Refx, Parse and WordCount to append each spoken word,
' while Quoting links the play loop, Halt and the progress handler.
Imports System.Speech
Friend Class FrmQuote
#Region " Declarations "
    Public PublicRange As New ModSt.StructRange
    Private Refx As Integer
    Private WordCount As Integer
    ''' <summary>
    ''' True while the play loop runs; Halt clears it, which ends the loop after the current verse.
    ''' </summary>
    Private Quoting As Boolean
    ''' <summary>
    ''' An RTF header left open on purpose; each write to RtxVerse adds its own closing brace after
    ''' it.
    ''' </summary>
    Private Codes As String
    ''' <summary>
    ''' Words of the verse being spoken, indexed by WordCount in the progress handler.
    ''' </summary>
    Private Parse() As ModCommon.StructParse
    Private WithEvents Speech As New Synthesis.SpeechSynthesizer
#End Region

#Region " Control Events "
    Private Sub FrmQuote_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        Dispose()
    End Sub
    Private Sub FrmQuote_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is refused while SpeechSpeaking reports speech in progress, so Halt has to be
        ' used first.
        If SpeechSpeaking Then e.Cancel = True
    End Sub
    Private Sub FrmQuote_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ButPlay.Image = ImageListGetImage(FrmBitmaps.Iml16x16, "SspStart")
        ButHalt.Image = ImageListGetImage(FrmBitmaps.Iml16x16, "SspStop")
        LsvExVerse.SmallImageList = FrmBitmaps.Iml16x16
        LsvColAdd(LsvExVerse, "Verse", "Verse", 0, HorizontalAlignment.Left, "Checkbox0.png", False)
        LsvColAdd(LsvExVerse, "VerseSortX", "", 0, HorizontalAlignment.Left, "Checkbox0.png", False)
        LsvColWidth(LsvExVerse, 0, True)
        LsvExVerse.Initialized = True
        SpeechInit(Speech, ModSettings.SettingsGlobal(0, EnumSettingsGlobal.SpeechVolume).Int, ModSettings.SettingsGlobal(0, EnumSettingsGlobal.SpeechRate).Int)
        'init codes (not null codes for 2nd call)
        Codes = "{\rtf1\ansi\ansicpg1252\deff0\deflang1033" & RtfFontTable(False) & RtfColorTable()
        Codes &= ModRtz.RtfTabTable(ModRtz.EnumTabTable.StandardSerif, ModSettings.SettingsFonts(0, EnumSettingsFonts.Text).Font.Size, Nothing, Nothing)
        Select Case ModInfo.Orgcodex
            Case EnumOrgcodex.BBT, EnumOrgcodex.BBB
                PublicRange.FilterSelect = ModSt.SettingsRanges(0, EnumSettingsRanges.FilterSelect).Int
        End Select
        ' In breakdown mode the range comes from the shared range settings, otherwise from the
        ' form's own saved choice.
        If ForceBreakdownMode Then
            TextxPop(Nothing, CboTextx, PublicRange, ModSt.SettingsRanges(0, EnumSettingsRanges.Textx).Int, 0, -1, False, False, False, False)
        Else
            TextxPop(Nothing, CboTextx, PublicRange, ModMain.SettingsLocal(0, EnumSettingsLocal.QuoteTextX).Int, 0, -1, False, True, True, False)
        End If
    End Sub
#End Region

#Region " CboTextx Events "
    Private Sub CboTextx_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) _
    Handles CboTextx.DrawItem
        If e.Index >= 0 Then TextxCboDraw(CType(sender, ComboBox), e)
    End Sub
    Private Sub CboTextx_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) _
    Handles CboTextx.SelectedIndexChanged
        ' The choice is saved at once, so the next load restores the same range.
        ModMain.SettingsLocal(0, EnumSettingsLocal.QuoteTextX).Int = CboTextx.SelectedIndex
        SettingsSave(0, SettingsLocalFile, ModMain.SettingsLocal)
        LsvExVerse.Items.Clear()
        Dim mLbi As MyListBoxItem = DirectCast(CboTextx.SelectedItem, MyListBoxItem)
        Dim mRange As StructRange = TextxToRange(mLbi.Tag)
        Dim mRefxs() As Integer = RangeRefxs(mRange, True) : Dim Svc As String
        ' Tag keeps the Refx as text for the play loop to read back. VerseSortX pads it to four
        ' digits, so 42 becomes "0042" and sorts before "0100".
        For Each Refx As Integer In mRefxs
            Svc = String.Empty
            Select Case ModInfo.Orgcodex
                Case EnumOrgcodex.BBT, EnumOrgcodex.BBB
                    ' Only these two codexes show a memory filter image next to the verse.
                    Svc = CStr(RangeFilterImageIndex(ModInfo.Orgcodex, TextData.Verses(Refx)._Memory, TextData.Verses(Refx)._MemoryConsec))
            End Select
            Dim Lvi As ListViewItem = ModCommon.LsvItemAdd(LsvExVerse, False, "")
            LsvSubitem(Lvi, "Verse", TextData.Verses(Refx).Ref, Svc)
            LsvSubitem(Lvi, "VerseSortX", Refx.ToString("0000"), "-1")
            Lvi.Tag = Refx.ToString
        Next
    End Sub
    Private Sub LsvVerse_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) _
    Handles LsvExVerse.ColumnClick
        Dim iChecked As Integer
        ' Clicking any column header flips the header checkbox image and sets every item to match
        ' it.
        If LsvExVerse.Columns(0).ImageKey = "Checkbox0.png" Then
            iChecked = 1 : LsvExVerse.Columns(0).ImageKey = "Checkbox1.png"
        Else
            iChecked = 0 : LsvExVerse.Columns(0).ImageKey = "Checkbox0.png"
        End If
        For Each Lvi As ListViewItem In LsvExVerse.Items : Lvi.Checked = CBool(iChecked) : Next
    End Sub
#End Region

#Region " Speech Events "
    Private Sub ButPlay_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButPlay.Click
        UpdateEnabled(True)
        SpeechInit(Speech, ModSettings.SettingsGlobal(0, EnumSettingsGlobal.SpeechVolume).Int, ModSettings.SettingsGlobal(0, EnumSettingsGlobal.SpeechRate).Int)
        Quoting = True
        ' Repeat is re-read after each pass, so unticking it ends play after the current pass. A
        ' pass with no verse checked ends play too, as it plays nothing.
        Do While Quoting
            For Each Lvi As ListViewItem In LsvExVerse.CheckedItems
                ' Refx is a field rather than a local because the progress handler needs it for
                ' highlighting.
                Lvi.EnsureVisible() : Refx = CInt(Val(Lvi.Tag))
                Dim Text As String = TextData.Verses(Refx).Text : Text = Text.Replace("#", "")
                'parse text
                Parse = ParseText(Text, False, 0, True, "")
                'init word spoken
                WordCount = 0
                'init RtxVerse
                RtxVerse.Text = String.Empty : RtxVerse.Tag = Refx.ToString : Lvi.EnsureVisible()
                RtxVerse.SelectedRtf = Codes & RefxFormat(Refx, 0, EnumRefStyle.Full) & "\par }"
                Me.Refresh()
                'speak
                SpeechQuote(Speech, Refx, Text) : System.Windows.Forms.Application.DoEvents()
                If Not Quoting Then Exit For
            Next
            ' With Repeat ticked and at least one item checked, the Do loop plays the checked list
            ' again.
            If Not ChkRepeat.Checked Or LsvExVerse.CheckedItems.Count = 0 Then Exit Do
        Loop
        Quoting = False : UpdateEnabled(False)
    End Sub
    Private Sub ButHalt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButHalt.Click
        Quoting = False : UpdateEnabled(False) : SpeechReset(Speech) : ButPlay.Focus()
    End Sub
    Private Sub UpdateEnabled(ByVal Playing As Boolean)
        ' Stopping also clears the verse display.
        ButPlay.Enabled = Not Playing : ButHalt.Enabled = Playing : If Not Playing Then RtxVerse.Text = String.Empty
    End Sub
    Private Sub Speech_SpeakProgress(ByVal sender As Object, ByVal e As Synthesis.SpeakProgressEventArgs) _
    Handles Speech.SpeakProgress
        If SpeechWordSpoken(e.CharacterPosition, Quoting) Then
            ' WordCount is raised before use, so the first spoken word reads Parse(1). Events past
            ' the parsed words are ignored.
            WordCount += 1 : If WordCount > Parse.GetUpperBound(0) Then Exit Sub
            Dim mHiliteMode As ModSt.StructHiliteMode = Nothing
            mHiliteMode.Mode = ModRtz.EnumHiliteMode.Keywords : mHiliteMode.Style = ModRtz.EnumHiliteStyle.KeywordsColors
            mHiliteMode.Refxs = ModSt.RefxsInit(Refx, 0) : mHiliteMode.PeoplePlacesFlag = True
            Dim Text As String = Parse(WordCount).Bef & Parse(WordCount).Word & Parse(WordCount).Aft
            ' The highlighter's marker characters are turned into a backslash, a space or nothing
            ' before the result is appended as RTF.
            Text = ModSt.HiliteFormat(Text, mHiliteMode, Nothing, False, Nothing, 0, 1, ModSettings.SettingsFonts(0, EnumSettingsFonts.Text).Font.Size, "") : Text = Text.Replace("├", "\")
            Text = Text.Replace("┤", " ") : Text = Text.Replace("☺", "") : RtxVerse.SelectedRtf = Codes & Text & "}"
        End If
    End Sub
#End Region

End Class
