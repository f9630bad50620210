Imports System.Text.RegularExpressions

''' <summary>Lists, chapter analysis, the games' random picks and Quote's speech, on the sample text.</summary>
Public Class ListsTests

    Public Sub New()
        TestStart.Start()
    End Sub

    Private Shared Function Chapter1() As StructRange
        Return New StructRange With {.Type = EnumRangeType.Chapters, .Chapters = "1"}
    End Function

    <Fact>
    Public Sub ChapterAnalysisShowsTheChaptersSectionsFirstThenItsListsWithTheirCounts()
        Dim Frm As New FrmChapterAnalysis
        Frm.Show()
        ' Checking chapter 1's item is what fills LsvExAnalysis, so Groups is read after it; the
        ' prefix C~1~ picks the chapter's own item and not its sections, which are tagged S~.
        Frm.LsvExTextx.Items.Cast(Of ListViewItem).First(Function(Lvi) CStr(Lvi.Tag).StartsWith("C~1~")).Checked = True
        Dim Groups = Frm.LsvExAnalysis.Groups.Cast(Of ListViewGroup).ToList
        ' The sections come first, each with its verses; then each list the chapter has, with its count.
        Dim Sections = ListsFindSections(Chapter1)
        ' The header carries the count in brackets, so a chapter with two sections gives "Sections
        ' (2)".
        Assert.Equal("Sections (" & Sections.Count & ")", Groups(0).Header)
        ' Each section row reads TextDisplay, a spaced em dash and DisplayRefs, in the order
        ' ListsFindSections returns them.
        Assert.Equal(Sections.Select(Function(E) E.TextDisplay & " " & ChrW(&H2014) & " " & E.DisplayRefs), Groups(0).Items.Cast(Of ListViewItem).Select(Function(I) I.Text))
        ' The group right after the sections is People, and its count is the number of entries
        ' ChapterAnalysisGet gives for that list alone.
        Assert.Equal("People (" & ChapterAnalysisGet(Chapter1, {EnumListid.ProperPeople}, False).Count & ")", Groups(1).Header)
        Frm.Close()
    End Sub

    <Fact>
    Public Sub ChapterAnalysisGroupsEachTextWithItsVerses()
        Dim People = ChapterAnalysisGet(Chapter1, {EnumListid.ProperPeople}, False)
        Assert.NotEmpty(People)
        ' Read holds one row per occurrence of a list text, so its distinct texts give the number
        ' of entries, and the rows for one text give that entry's Locations.
        Dim Read = ManlistDbread(Chapter1, {EnumListid.ProperPeople}, EnumSortOrder.Chrono, 0, 0, 0, "", False, False, False, False, False)
        Assert.Equal(Read.Select(Function(E) E.Text).Distinct.Count, People.Count)
        For Each Entry In People
            Assert.Equal(Read.Count(Function(E) E.Text = Entry.Text), Entry.Locations.Length)
            ' DisplayRefs joins the chapter's verses and spans with ", ", as in "1:2, 1:4-6".
            Assert.Matches("^1:\d+(-\d+)?(, 1:\d+(-\d+)?)*$", Entry.DisplayRefs)
        Next
        ' Sorted by DisplaySort, which puts the texts in alphabetical order.
        Assert.Equal(People.Select(Function(E) E.TextDisplay.ToUpper).OrderBy(Function(T) T, StringComparer.Ordinal), People.Select(Function(E) E.TextDisplay.ToUpper))
    End Sub

    <Fact>
    Public Sub SectionsOfAChapterRunInOrderToItsLastVerse()
        Dim Sections = ListsFindSections(Chapter1)
        Assert.NotEmpty(Sections)
        Dim Last As Integer = 0
        For Each Section In Sections
            ' The second group is optional, so a one-verse section "1:7" matches as well as a span
            ' "1:3-6".
            Dim M As Match = Regex.Match(Section.DisplayRefs, "^1:(\d+)(?:-(\d+))?$")
            Assert.True(M.Success, Section.DisplayRefs)
            Dim First As Integer = CInt(M.Groups(1).Value)
            ' First > Last keeps the sections rising and stops any two of them sharing a verse.
            Assert.True(First > Last)
            ' A span ends at its second number and a single verse at its first, so after "1:3-6"
            ' Last is 6.
            Last = If(M.Groups(2).Success, CInt(M.Groups(2).Value), First)
        Next
        Dim Ch1 = TextData.Chapters(1)
        ' RefxHigh is the chapter's last verse index; its Vnbr must equal where the last section
        ' ended.
        Assert.Equal(TextData.Verses(Ch1.RefxHigh).Vnbr, Last)
    End Sub

    <Fact>
    Public Sub KeywordListShowsOneRowPerEntryWithItsCount()
        Dim Lsv As New ListViewEx
        ' The columns are set up first; the "Entry" and "Occurs" subitems below are looked up by
        ' those columns' names.
        ListidIndexCols(Lsv, 0)
        Dim Entrys = DecksCardsItemsPop(New StructRange, EnumListid.Keywords, 4)
        ListidIndexData(Lsv, Entrys, -1)
        Assert.Equal(Entrys.Length, Lsv.Items.Count)
        ' Row order need not follow Entrys, so each row's Tag, its index into Entrys, is used to
        ' find its entry.
        Dim Row = Lsv.Items(Entrys.Length - 1)
        Assert.Equal(Entrys(CInt(Row.Tag)).Text, Row.SubItems("Entry").Text)
        Assert.Equal(TextData.Wordxs(Entrys(CInt(Row.Tag)).WordxKey).Occurs.ToString, Row.SubItems("Occurs").Text)
        ' No entries adds no rows (FrmLists then shows its empty label).
        ListidIndexData(Lsv, Nothing, -1)
        ' The count is still Entrys.Length, so the call with Nothing leaves the rows already there
        ' in place.
        Assert.Equal(Entrys.Length, Lsv.Items.Count)
    End Sub

    <Fact>
    Public Sub RandomGetUsedNeverReturnsAUsedIndex()
        ' Five slots, 0 to 4, with slot 2 already used, leave four free.
        Dim Used(4) As Boolean
        Used(2) = True
        Dim Picks As New List(Of Integer)
        For Pick As Integer = 1 To 4
            ' The loop never marks Used itself, yet the four calls return four different indices,
            ' so RandomGetUsed marks each index it returns.
            Picks.Add(RandomGetUsed(0, 4, Used, -1))
        Next
        Assert.Equal({0, 1, 3, 4}, Picks.OrderBy(Function(P) P))
        ' With all five slots now marked, the call returns -1.
        Assert.Equal(-1, RandomGetUsed(0, 4, Used, -1))
    End Sub

    <Fact>
    Public Sub QuotePlaysTheCheckedVersesWordByWordAndHaltClearsTheVerse()
        Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
        ' This rate is put back to 0 at the end so that later tests do not run with it.
        SettingsGlobal(0, EnumSettingsGlobal.SpeechRate).Int = 10
        Dim Frm As New FrmQuote
        Frm.Show()
        Frm.CboTextx.SelectedIndex = 0
        Frm.LsvExVerse.Items(0).Checked = True
        Frm.LsvExVerse.Items(1).Checked = True
        Dim Shown As String = ""
        ' Only non-empty text is kept, so Shown holds the last verse shown even if the box is
        ' cleared once playback ends.
        AddHandler Frm.RtxVerse.TextChanged, Sub(S, E) If Frm.RtxVerse.Text <> "" Then Shown = Frm.RtxVerse.Text
        Frm.ButPlay.PerformClick()
        ' The verse box ended on the last verse: its reference, then its words as they were spoken.
        Dim Squeeze = Function(Text As String) Text.Replace("#", "").Replace(" ", "").Replace(vbLf, "")
        Assert.Equal(Squeeze(TextData.Verses(2).Ref & TextData.Verses(2).Text), Squeeze(Shown))

        ' Repeat plays on until Halt, which clears the verse box.
        Frm.ChkRepeat.Checked = True
        ' This second handler sits beside the first; once the box holds more than the verse 1
        ' reference and one more character, a word has been written, and Halt is pressed from
        ' inside playback.
        AddHandler Frm.RtxVerse.TextChanged, Sub(S, E) If Frm.RtxVerse.Text.Length > TextData.Verses(1).Ref.Length + 1 Then Frm.ButHalt.PerformClick()
        Frm.ButPlay.PerformClick()
        Assert.Equal("", Frm.RtxVerse.Text)
        Assert.True(Frm.ButPlay.Enabled)

        ' With Repeat on and no verse checked, Play has nothing to play and ends.
        For Each Item As ListViewItem In Frm.LsvExVerse.Items
            Item.Checked = False
        Next
        ' Quoting is private, so it is reached by reflection to be handed to Stuck below.
        Dim Quoting = GetType(FrmQuote).GetField("Quoting", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' Stuck gets the click and a second action that sets Quoting to False; the assert expects
        ' the click to come back by itself with nothing checked and Repeat still on.
        Assert.False(TestStart.Stuck(Sub() Frm.ButPlay.PerformClick(), Sub() Quoting.SetValue(Frm, False)))
        Assert.True(Frm.ButPlay.Enabled)
        Frm.Close()
        SettingsGlobal(0, EnumSettingsGlobal.SpeechRate).Int = 0
    End Sub

End Class
