''' <summary>The sample text's databases as TextStart and ModSt's readers, ranges and references take them.</summary>
Public Class DataTests

    ''' <summary>
    ''' xUnit makes a new instance per fact, so the sample text is loaded through TestStart.Start
    ''' before each test.
    ''' </summary>
    Public Sub New()
        TestStart.Start()
    End Sub

    ''' <summary>The words of a text as the program counts them: letters, digits and inner apostrophes, upper case.</summary>
    Private Shared Function Words(Text As String) As String()
        Return Text.ToUpper.Split(" ,.;:!?()""".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
    End Function

    <Fact>
    Public Sub TextStartLoadsTheBuiltTextAsItsSqlHasIt()
        ' The SQL text is found from the program's folder up.
        Dim Folder As DirectoryInfo = New DirectoryInfo(PathProgFiles)
        ' The loop climbs the parent folders from PathProgFiles until data\Text.sql is found. If
        ' the root is passed without a match, Parent becomes Nothing and the next FullName throws.
        Do Until File.Exists(Path.Combine(Folder.FullName, "data", "Text.sql"))
            Folder = Folder.Parent
        Loop
        Dim Sql As String = File.ReadAllText(Path.Combine(Folder.FullName, "data", "Text.sql"))
        ' Every verse of the SQL text is one "(chapter, verse, '" row of the table V.
        Dim Rows = Text.RegularExpressions.Regex.Matches(Sql, "^\((\d+), (\d+), '", Text.RegularExpressions.RegexOptions.Multiline)
        ' Verses is 1-based with slot 0 unused. Its upper bound equals the row count, and SQL row
        ' Rowx maps to Verses(Rowx + 1).
        Assert.Equal(Rows.Count, TextData.Verses.GetUpperBound(0))
        For Rowx As Integer = 0 To Rows.Count - 1
            Assert.Equal({CInt(Rows(Rowx).Groups(1).Value), CInt(Rows(Rowx).Groups(2).Value)}, {TextData.Verses(Rowx + 1).ChapterKey, CInt(TextData.Verses(Rowx + 1).Vnbr)})
        Next

        ' The words, their counts and keyword classes agree with the verses they were split from.
        Dim Occurs = TextData.Verses.Skip(1).SelectMany(Function(V) Words(V.Text)).GroupBy(Function(W) W).ToDictionary(Function(G) G.Key, Function(G) G.Count)
        ' Wordxs is 1-based as well, with one slot per distinct word, so its upper bound equals
        ' the number of distinct tokens.
        Assert.Equal(Occurs.Count, TextData.Wordxs.GetUpperBound(0))
        For Wordx As Integer = 1 To TextData.Wordxs.GetUpperBound(0)
            With TextData.Wordxs(Wordx)
                Assert.Equal(Occurs(.Word), .Occurs)
                ' The keyword class equals the occurrence count for words used 1 to 4 times and is
                ' 0 above that. For example, a word used 3 times has Keyword 3, and one used 5
                ' times has 0.
                Assert.Equal(If(.Occurs <= 4, .Occurs, 0), .Keyword)
                ' WordWordx is looked up with the lower-cased word and must give back the same
                ' slot the loop is on.
                Assert.Equal(Wordx, WordWordx(.Word.ToLower))
            End With
        Next
    End Sub

    <Fact>
    Public Sub RangeMembershipFollowsChaptersVersesReviewAndTheMemoryFilter()
        Dim Chapters As New StructRange With {.Chapters = "2,4"}
        ' With chapters "2,4", refx 13 is inside the range and refx 25 is outside it.
        Assert.True(RangeRefxIn(Chapters, 13, False, False))
        Assert.False(RangeRefxIn(Chapters, 25, False, False))
        Assert.True(RangeRefxIn(New StructRange, 60, True, True))
        Assert.False(RangeRefxIn(New StructRange, 61, False, False))
        ' Custom 30..36 with ReviewFlag set. Refx 10 lies outside the span and is accepted only
        ' when the third argument is True.
        Dim Custom As New StructRange With {.Type = EnumRangeType.Custom, .CustomRefxLow = 30, .CustomRefxHigh = 36, .ReviewFlag = True}
        Assert.False(RangeRefxIn(Custom, 10, False, False))
        Assert.True(RangeRefxIn(Custom, 10, True, False))
        Custom.FilterSelect = EnumRangeFilterSelect.Memory
        ' With the Memory filter and review, RangeRefxs gives the span's memory verses 35 and 36
        ' plus refx 10, in ascending order. Passing False on the next line yields 36 refxs
        ' instead.
        Assert.Equal({10, 35, 36}, RangeRefxs(Custom))
        Assert.Equal(36, RangeRefxs(Custom, False).Length)
        Assert.Equal({1, 2, 3}, RangeChapterxs(Custom))
        Custom.ReviewFlag = False
        ' Clearing ReviewFlag drops refx 10, leaving only the span's own memory verses.
        Assert.Equal({35, 36}, RangeRefxs(Custom))
        ' The SQL condition picks the same verses as RangeRefxIn.
        Using Conn As SQLiteConnection = SQLiteConn(FileSt(False))
            ' RangeSql builds the condition on VerseKey and SqlWhere wraps it. The rows are
            ' compared in read order against 1..60 filtered by RangeRefxIn, so both the set and
            ' the order must agree.
            Using Dr As SQLiteDataReader = SQLiteDr(Conn, "SELECT VerseKey FROM Verse" & SqlWhere(RangeSql(Chapters, "VerseKey", False, False, False)))
                Dim Refxs As New List(Of Integer)
                Do While Dr.Read() : Refxs.Add(CInt(SqlGetValueInt(Dr, "VerseKey"))) : Loop
                Assert.Equal(Enumerable.Range(1, 60).Where(Function(R) RangeRefxIn(Chapters, R, False, False)), Refxs)
            End Using
        End Using
        ' Mini style gives the short name and joins the chapters with ", ". Full style with both
        ' flags True appends the filter's name and "(review)".
        Assert.Equal("Hb chapters 2, 4", RangeDescrip(Chapters, EnumRefStyle.Mini, False, False))
        Custom.ReviewFlag = True
        Assert.Equal("Harbor 3:6-12 - Memory verses (review)", RangeDescrip(Custom, EnumRefStyle.Full, True, True))
    End Sub

    <Fact>
    Public Sub ReferencesReadBackAsTheyAreWritten()
        ' Refx 12..15 crosses a chapter, so the end shows chapter:verse ("1:12-2:3"). Refx 29..30
        ' stays in one chapter, so only the verse follows the dash ("3:5-6"). RefRefx reads such a
        ' reference back to its low refx, 29.
        Assert.Equal("Harbor 1:12-2:3", RefxFormat(12, 15, EnumRefStyle.Full))
        Assert.Equal("Hb 3:5-6", RefxFormat(29, 30, EnumRefStyle.Mini))
        Assert.Equal(29, RefRefx(RefxFormat(29, 30, EnumRefStyle.Mini)))
        Assert.Equal(0, RefRefx("Hb 2:13"))
        Dim Low, High As Integer
        RefHighLow(Nothing, ">the Swallow [Hb 2:3]", Low, High)
        Assert.Equal({15, 15}, {Low, High})
        ' Given chapter 4, the bare "[5-7]" resolves to refx 41..43.
        RefHighLow(4, "[5-7]", Low, High)
        Assert.Equal({41, 43}, {Low, High})
        ' RefxsInit includes both ends: 7 to 9 gives three values.
        Assert.Equal({7, 8, 9}, RefxsInit(7, 9))
        Assert.Equal(3, ChapterChapterx("Hb 3"))
    End Sub

    <Fact>
    Public Sub ListEntriesPointAtTheirWordsInTheVerse()
        Dim Ch2 As New StructRange With {.Chapters = "2"}
        Dim People() As StructEntry = ManlistDbread(Ch2, {EnumListid.ProperPeople}, EnumSortOrder.Chrono, 0, 0, 0, "", False, False, False, False, False)
        For Each Entry As StructEntry In People
            With Entry.Locations(0)
                Assert.Equal(2, TextData.Verses(.Refx).ChapterKey)
                Dim VerseWords() As String = Words(TextData.Verses(.Refx).Text)
                ' The -2 shows Wpos is 1-based and Wlen counts words. For example, Wpos 3 and Wlen
                ' 2 cover words 3 and 4, and word 4 sits at index 3 of the zero-based split array,
                ' so it must equal the entry's last word.
                Assert.Equal(Words(Entry.Text).Last, VerseWords(.Wpos + .Wlen - 2).Replace("'S", ""))
            End With
        Next
        Dim Marins() As StructEntry = ManlistDbread(New StructRange, {EnumListid.ProperPeople}, EnumSortOrder.Alpha, 0, 0, 0, "Marin", False, False, True, False, False)
        ' With the one True flag, all "Marin" matches merge into a single entry. Its location
        ' count must equal the number of separate entries the same query returns without the flag.
        Assert.Equal(ManlistDbread(New StructRange, {EnumListid.ProperPeople}, EnumSortOrder.Alpha, 0, 0, 0, "Marin", False, False, False, False, False).Length, Marins.Single.Locations.Length)
        ' The parenthesis that runs over two verses ends in the next one.
        Dim Spanning = ManlistDbread(New StructRange, {EnumListid.Parentheticals}, EnumSortOrder.Chrono, 0, 0, 0, "", False, False, False, False, False).Single(Function(E) E.Locations(0).RefxTo > 0)
        Assert.Equal(-1, TextData.Verses(Spanning.Locations(0).Refx).Text.IndexOf(")"))
        Assert.True(TextData.Verses(Spanning.Locations(0).RefxTo).Text.Contains(")"))
        ' Keywords: one entry per word with all its places, or one per place in the range.
        Dim Twice() As StructEntry = KeywordDbread(Ch2, EnumListid.Keywords2, 0, 0, False, EnumSortOrder.Chrono)
        ' With the fifth argument False, there is one entry per Keywords2 word, carrying both of
        ' its places even when only one lies in chapter 2.
        Assert.All(Twice, Sub(E) Assert.Equal(2, E.Locations.Length))
        Dim Places() As StructEntry = KeywordDbread(Ch2, EnumListid.Keywords2, 0, 0, True, EnumSortOrder.Alpha)
        Assert.All(Places, Sub(E) Assert.True(RangeRefxIn(Ch2, E.Locations(0).Refx, False, False)))
        ' With True, there is one entry per place inside chapter 2. Their number equals the places
        ' of the per-word entries that fall in refx 13..24, which the test takes as chapter 2's
        ' verses.
        Assert.Equal(Twice.Sum(Function(E) E.Locations.Count(Function(L) L.Refx >= 13 And L.Refx <= 24)), Places.Length)
    End Sub

    <Fact>
    Public Sub CommentaryMemoryAndStudyQuestionsAreRead()
        ' For refx 37..48 CommentaryDbread returns Nothing, not an empty array, so callers must
        ' check for Nothing.
        Assert.Null(CommentaryDbread(New StructRange With {.Type = EnumRangeType.Custom, .CustomRefxLow = 37, .CustomRefxHigh = 48}, True, True, True))
        Dim Ch3() As StructCommentary = CommentaryDbread(New StructRange With {.Type = EnumRangeType.Custom, .CustomRefxLow = 25, .CustomRefxHigh = 36}, True, True, True)
        Assert.Equal("I.", Ch3(0).Level)
        Assert.Contains(Ch3, Function(C) C.Hot And C.RefxLow = 29 And C.RefxHigh = 30)
        ' With the arguments False, True, False, every commentary entry returned is a hot one.
        Assert.All(CommentaryDbread(New StructRange, False, True, False), Sub(C) Assert.True(C.Hot))
        Assert.Equal(EnumRangeFilter.Memory, TextData.Verses(36)._Memory)
        Assert.Equal(2, TextData.Verses(36)._MemoryConsec)
        ' Verse 36 is a memory verse in a run of 2 and has a prompt. Verse 1 is not, and its
        ' prompt is empty.
        Assert.NotEqual("", MemoryGet(36).Prompt)
        Assert.Equal("", MemoryGet(1).Prompt)

        Dim Sqs() As StructSq = SqDbread(New StructRange With {.Chapters = "3"})
        Assert.InRange(Sqs.Length, 3, 5)
        For Each Sq As StructSq In Sqs
            ' Each line of an answer carries a bracketed reference. RefHighLow with no chapter
            ' puts that reference's refx into High, and it must be the question's own verse.
            For Each Answer As String In Sq.Answer.Split(vbLf)
                Dim Refx As Integer
                RefHighLow(Nothing, Answer, 0, Refx)
                Assert.Equal(Sq.Refx, Refx)
                ' The text before "[", less its first character and trimmed, must occur in that
                ' verse, compared in upper case.
                Dim Quote As String = ModCommon.Truncate(Answer, "[", "").Substring(1).Trim
                Assert.Contains(Quote.ToUpper, TextData.Verses(Refx).Text.ToUpper)
            Next
        Next
    End Sub

End Class
