''' <summary>The Search tool's and the Jump list's jobs on the sample text, through ModSearch and ModSt as the screens call them.</summary>
Public Class SearchTests

    Public Sub New()
        TestStart.Start()
    End Sub

    ''' <summary>
    ''' ParseWords gives the verse's raw words, upper-cased and joined by single spaces, so
    ''' splitting on a space gives one word per element.
    ''' </summary>
    Private Shared Function VerseWords(Refx As Integer) As String()
        Return ParseWords(TextData.Verses(Refx).Text, 0, 0, True, False).Split(" "c)
    End Function

    <Fact>
    Public Sub WordsAreLettersDigitsAndInnerApostrophesAndGiveTheTextBack()
        Dim Rawwords As String = String.Empty
        Dim Parses() As StructParse = ParseText("(Oh, the keeper's 'gate'!)", True, 0, True, Rawwords)
        Assert.Equal("OH THE KEEPER'S GATE", Rawwords)
        ' Joining Bef, Word and Aft over the word parses gives back the upper-cased source,
        ' punctuation and outer quotes included.
        Assert.Equal("(OH, THE KEEPER'S 'GATE'!)", String.Concat(Parses.Skip(1).Select(Function(P) P.Bef & P.Word & P.Aft)))
        ' In "OH THE KEEPER'S GATE", KEEPER'S starts at index 7.
        Assert.Equal(7, Parses(3).PosiRaw)
        ' With the last argument True, "*" is kept as part of a word, alone or after letters.
        Assert.Equal({"G*", "*"}, ParseWords("g*, *", 0, 0, True, True).Split(" "c))
    End Sub

    <Fact>
    Public Sub WildcardsMatchWithinOneWordAndStarAloneIsOneWord()
        ' " THE" is found at 0 and 9 but not at 4, where it runs on into THEN.
        Assert.Equal({0, 9}, IndexOfRawwordsAll(" THE THEN THE", " THE"))
        ' "GO*" matches at each word start beginning with GO: 0, 3 (GONE) and 8.
        Assert.Equal({0, 3, 8}, IndexOfRawwordsAll("GO GONE GO", "GO*"))
        ' No match gives Nothing rather than an empty result.
        Assert.Null(IndexOfRawwordsAll("SING", "*ED"))
        ' "WORD *": the word's phrases of two words, as they stand in their verses.
        Dim Word As String = VerseWords(1)(0)
        Dim Phrases As List(Of StructEntry) = SearchKeyEntry(New StructRange, Word & " *", False, Nothing, False)
        Assert.NotEmpty(Phrases)
        For Each Entry As StructEntry In Phrases
            Dim Words() As String = VerseWords(Entry.Locations(0).Refx)
            Assert.Equal(2, Entry.Locations(0).Wlen)
            Assert.Equal(Word & " " & Words(Entry.Locations(0).Wpos), Entry.Text)
            ' Wpos counts words from 1, so Words(Wpos - 1) is the phrase's first word and
            ' Words(Wpos) its second.
            Assert.Equal(Word, Words(Entry.Locations(0).Wpos - 1))
        Next
    End Sub

    <Fact>
    Public Sub WordSearchKeepsToItsRange()
        Dim Word As String = TextData.Wordxs.Skip(1).OrderByDescending(Function(W) W.Occurs).First.Word
        Dim Chapter2 As New StructRange With {.Type = EnumRangeType.Chapters, .Chapters = "2"}
        Dim Entrys As List(Of StructEntry) = ModSearch.SearchWordsEntry(Chapter2, Word)
        ' Each verse of chapter 2 holding the word appears once, in verse order.
        Assert.Equal(RangeRefxs(Chapter2).Where(Function(Refx) VerseWords(Refx).Contains(Word)), Entrys.Select(Function(E) E.Locations(0).Refx).Distinct)
        ' The two counts differ, so the range cut out matches from outside chapter 2.
        Assert.NotEqual(SearchKeyEntry(New StructRange, Word, False, Nothing, False).Count, Entrys.Count)
    End Sub

    <Fact>
    Public Sub AndKeysGiveTheVersesHoldingEveryKey()
        Dim Words() As String = VerseWords(1)
        ' Lower case and a doubled space show that validation upper-cases the keys and tidies the
        ' text.
        Dim Txt As New TextBox With {.Text = Words(0).ToLower & " &  " & Words.Last}
        Dim Keys As List(Of String) = ModSearch.SearchKeyValidate(Txt, ModSearch.EnumSearchStyle.Full)
        Assert.Equal({Words(0), Words.Last}, Keys.ToArray)
        Assert.Equal(Words(0) & " & " & Words.Last, Txt.Text)
        Dim Entrys As List(Of StructEntry) = ModSearch.SearchAllTheWords(New StructRange, Keys)
        Assert.Contains(Entrys, Function(E) E.Locations(0).Refx = 1)
        For Each Entry As StructEntry In Entrys
            Assert.True(Keys.All(Function(K) VerseWords(Entry.Locations(0).Refx).Contains(K)))
            Assert.NotNull(Entry.Hilite)
        Next
    End Sub

    <Fact>
    Public Sub AKeyWithAWordNotInTheTextOrNoKeyGivesNoKeys()
        Dim Txt As New TextBox With {.Text = VerseWords(1)(0) & " & QZXQ"}
        Assert.Empty(ModSearch.SearchKeyValidate(Txt, ModSearch.EnumSearchStyle.Full))
        ' The unknown word is selected in the box for the user to correct.
        Assert.Equal("QZXQ", Txt.SelectedText)
        Txt.Text = "  "
        Assert.Empty(ModSearch.SearchKeyValidate(Txt, ModSearch.EnumSearchStyle.Full))
    End Sub

    <Fact>
    Public Sub AWordUsedTwiceShowsItsVersesBehindReferencesThatReadBack()
        Dim Word As String = TextData.Wordxs.First(Function(W) W.Occurs = 2).Word
        Dim Entrys() As StructEntry = SearchKeyEntry(New StructRange, Word, False, Nothing, False).ToArray
        Assert.Equal(2, Entrys.Length)
        Dim Rtx As New RichTextBox
        For Each Fullverse As Boolean In {True, False}
            RtxDisplay(Rtx, New StructRange, Entrys, Fullverse, True, False, False, False, False, EnumHiliteStyle.KeywordsSquareInverse, 12)
            Dim Lines() As String = Rtx.Text.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
            ' With Fullverse each verse is one line, so two uses in one verse give one line;
            ' otherwise each entry has its own line.
            Assert.Equal(If(Fullverse, Entrys.Select(Function(E) E.Locations(0).Refx).Distinct.Count, 2), Lines.Length)
            For Each Line As String In Lines
                ' A line begins with the reference in brackets, so "[1:3] ..." yields "1:3" for
                ' RefRefx to turn back into a verse index.
                Dim Refx As Integer = RefRefx(Line.Substring(1, Line.IndexOf("]") - 1))
                Assert.Contains(Entrys, Function(E) E.Locations(0).Refx = Refx)
                Assert.Contains(Word, Line.ToUpper)
            Next
        Next
    End Sub

    <Fact>
    Public Sub JumpWordsTellEachVerseFromTheOthersInBothOrders()
        Dim Refxs() As Integer = RangeRefxs(New StructRange, True)
        Dim Chrono() As StructEntry = JumpToEntry(Refxs, EnumJumpConfig.Chronological, False, "")
        Assert.Equal(Refxs, Chrono.Select(Function(E) E.Locations(0).Refx).ToArray)
        Assert.Contains(Chrono, Function(E) E.Locations(0).Wlen > 1)
        For Each Entry As StructEntry In Chrono
            Dim Wlen As Integer = Entry.Locations(0).Wlen
            ' An entry's text is the verse's first Wlen words.
            Dim Opening = Function(Refx As Integer, Count As Integer) String.Join(" ", VerseWords(Refx).Take(Count))
            Dim Others = Refxs.Where(Function(R) R <> Entry.Locations(0).Refx)
            Assert.Equal(Opening(Entry.Locations(0).Refx, Wlen), Entry.Text)
            ' Unless it covers the whole verse, that opening begins no other verse.
            If Wlen < VerseWords(Entry.Locations(0).Refx).Length Then Assert.DoesNotContain(Others, Function(R) Opening(R, Wlen) = Entry.Text)
            ' One word fewer is shared with some other verse, so Wlen is the shortest opening that
            ' is unique, as "A B" and "A D" for verses "A B C" and "A D".
            If Wlen > 1 Then Assert.Contains(Others, Function(R) Opening(R, Wlen - 1) = Opening(Entry.Locations(0).Refx, Wlen - 1))
        Next
        Dim Alpha() As StructEntry = JumpToEntry(Refxs, EnumJumpConfig.Alphabetical, False, "")
        ' The alphabetical order holds the same texts, sorted ordinally.
        Assert.Equal(Chrono.Select(Function(E) E.Text).OrderBy(Function(T) T, StringComparer.Ordinal).ToArray, Alpha.Select(Function(E) E.Text).ToArray)
    End Sub

End Class
