Imports System.Speech.Synthesis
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
    Public Sub ChapterAnalysisListsAreTheAnalysisListsOfTheOrganization()
        ' FrmChapterAnalysis counts progress as Listid - 41 of 7, and shows sections first.
        For Each Org In {EnumOrgcodex.BBT, EnumOrgcodex.BBB, EnumOrgcodex.UPCJR, EnumOrgcodex.UPCSR, EnumOrgcodex.BQF, EnumOrgcodex.FM, EnumOrgcodex.CMA}
            Dim Listids = ListidsForOrgcodex(Org, False, False, False, True, True, False, False, False)
            Assert.Equal(EnumListid.Sections, Listids(0))
            Assert.All(Listids, Sub(L) Assert.InRange(CInt(L), 42, 48))
        Next
        ' The Lists screen adds the keyword lists.
        Assert.Contains(EnumListid.Keywords, ListidsForOrgcodex(EnumOrgcodex.BBT, False, False, True, True, True, False, False, False))
    End Sub

    <Fact>
    Public Sub ChapterAnalysisGroupsEachTextWithItsVerses()
        Dim People = ChapterAnalysisGet(Chapter1, {EnumListid.ProperPeople}, False)
        Assert.NotEmpty(People)
        Dim Read = ManlistDbread(Chapter1, {EnumListid.ProperPeople}, EnumSortOrder.Chrono, 0, 0, 0, "", False, False, False, False, False)
        Assert.Equal(Read.Select(Function(E) E.Text).Distinct.Count, People.Count)
        For Each Entry In People
            Assert.Equal(Read.Count(Function(E) E.Text = Entry.Text), Entry.Locations.Length)
            Assert.Matches("^1:\d+(-\d+)?(, 1:\d+(-\d+)?)*$", Entry.DisplayRefs)
        Next
        ' Sorted by DisplaySort, which puts the texts in alphabetical order.
        Assert.Equal(People.Select(Function(E) E.TextDisplay.ToUpper).OrderBy(Function(T) T, StringComparer.Ordinal), People.Select(Function(E) E.TextDisplay.ToUpper))
    End Sub

    <Fact>
    Public Sub SectionsRunInOrderUpToTheNextSection()
        Dim Sections = ListsFindSections(Chapter1)
        Assert.NotEmpty(Sections)
        Dim Last As Integer = 0
        For Each Section In Sections
            Dim M As Match = Regex.Match(Section.DisplayRefs, "^1:(\d+)(?:-(\d+))?$")
            Assert.True(M.Success, Section.DisplayRefs)
            Dim First As Integer = CInt(M.Groups(1).Value)
            Assert.True(First > Last)
            Last = If(M.Groups(2).Success, CInt(M.Groups(2).Value), First)
        Next
        Dim Ch1 = TextData.Chapters(1)
        Assert.Equal(TextData.Verses(Ch1.RefxHigh).Vnbr, Last)
    End Sub

    <Fact>
    Public Sub KeywordListShowsOneRowPerEntryWithItsCount()
        Dim Lsv As New ListViewEx
        ListidIndexCols(Lsv, 0)
        Dim Entrys = DecksCardsItemsPop(New StructRange, EnumListid.Keywords, 4)
        ListidIndexData(Lsv, Entrys, -1)
        Assert.Equal(Entrys.Length, Lsv.Items.Count)
        Dim Row = Lsv.Items(Entrys.Length - 1)
        Assert.Equal(Entrys(CInt(Row.Tag)).Text, Row.SubItems("Entry").Text)
        Assert.Equal(TextData.Wordxs(Entrys(CInt(Row.Tag)).WordxKey).Occurs.ToString, Row.SubItems("Occurs").Text)
        ' No entries adds no rows (FrmLists then shows its empty label).
        ListidIndexData(Lsv, Nothing, -1)
        Assert.Equal(Entrys.Length, Lsv.Items.Count)
    End Sub

    <Fact>
    Public Sub RandomGetUsedNeverReturnsAUsedIndex()
        Dim Used(4) As Boolean
        Used(2) = True
        Dim Picks As New List(Of Integer)
        For Pick As Integer = 1 To 4
            Picks.Add(RandomGetUsed(0, 4, Used, -1))
        Next
        Assert.Equal({0, 1, 3, 4}, Picks.OrderBy(Function(P) P))
        Assert.Equal(-1, RandomGetUsed(0, 4, Used, -1))
    End Sub

    <Fact>
    Public Sub QuoteReportsTheVerseWordsInOrderAndHaltStops()
        Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
        Dim Speech As New SpeechSynthesizer
        SpeechInit(Speech, 100, 10)
        Dim Positions As New List(Of Integer)
        Dim HaltAfter As Integer = 0
        AddHandler Speech.SpeakProgress,
            Sub(S, E)
                If SpeechWordSpoken(E.CharacterPosition, True) Then
                    SyncLock Positions
                        Positions.Add(E.CharacterPosition)
                        If Positions.Count = HaltAfter Then SpeechReset(Speech)
                    End SyncLock
                End If
            End Sub
        Dim Text As String = "Row the boat home"
        SpeechQuote(Speech, 1, Text)
        Assert.False(SpeechSpeaking)
        ' The reference's words are not shown; the verse's four words come in order, at their places in the text.
        Assert.Equal(4, Positions.Count)
        Assert.Equal({0, 4, 8, 13}, Positions.Select(Function(P) P - Positions(0)))

        Positions.Clear()
        HaltAfter = 2
        SpeechQuote(Speech, 1, Text)
        Assert.False(SpeechSpeaking)
        Assert.Equal(2, Positions.Count)
    End Sub

End Class
