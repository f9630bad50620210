
''' <summary>
''' The study text: its data model, loaded once at the start by TextStart, and the functions that read
''' and describe it. Refx is a verse's key (1 up), Chapterx a chapter's (1 up), WordxKey a word's (1 up);
''' index 0 of each array is never used.
''' </summary>
Partial Module ModSt

#Region "SECTION TYPES"
    Public Enum EnumListid
        None = 0
        Keywords = 1
        Keywords1 = 2
        Keywords2 = 3
        Keywords3 = 4
        Keywords4 = 5
        Topics = 6
        Verse = 7
        Uniques = 8
        Pairs = 9
        WordPhrase2 = 10
        WordPhrase3 = 11
        Phrases = 12
        Alliterations = 13
        BackToBacks = 14
        MyStuffItems = 15
        WordsAlphaForward = 16
        WordsAlphaReverse = 17
        WordsPhrase = 18
        ' The chapter analysis lists: FrmChapterAnalysis counts them as Listid - 41, 1 to 7.
        Sections = 42
        ProperPeople = 43
        ProperPlaces = 44
        Parentheticals = 45
        Exclamations = 46
        Questions = 47
        OldTestaments = 48
    End Enum

    Public Enum EnumRangeType
        Chapters
        Custom
    End Enum

    Public Enum EnumRangeFilterSelect
        Off
        Memory
    End Enum

    Public Enum EnumRangeFilter
        None
        Memory
    End Enum

    Public Enum EnumRefStyle
        Full
        Mini
        VerseNbr
    End Enum

    ''' <summary>
    ''' A range of the text: the chapters listed in Chapters (comma-separated chapterxs) or the verses
    ''' CustomRefxLow to CustomRefxHigh; FilterSelect narrows it to memory verses.
    ''' </summary>
    Public Structure StructRange
        Public Type As EnumRangeType
        Public Chapters As String
        Public CustomRefxLow As Integer
        Public CustomRefxHigh As Integer
        Public FilterSelect As EnumRangeFilterSelect
        Public ReviewFlag As Boolean
        Public Breakdown As Boolean
        Public BreakdownLow As Integer
        Public BreakdownHigh As Integer
    End Structure

    ''' <summary>A place in the text: verse Refx (to RefxTo when it spans verses), word Wpos (1 up), Wlen words.</summary>
    Public Structure StructLocation
        Public Refx As Integer
        Public RefxTo As Integer
        Public Wpos As Integer
        Public Wlen As Integer
        ''' <summary>The length in characters of the text found there (ModSearch).</summary>
        Public PosiLen As Integer
    End Structure

    Public Structure StructHilite
        Public Location As StructLocation
        Public Style As ModRtz.EnumHiliteStyle
        Public Word As String
    End Structure

    ''' <summary>One entry of a list or a search: its text and where it stands.</summary>
    Public Structure StructEntry
        Public Text As String
        Public WordxKey As Integer
        Public Occurs As Integer
        Public Locations() As StructLocation
        Public Hilite() As StructHilite
        Public TextDisplay As String
        Public DisplayRefs As String
        Public DisplaySort As String
        Public Listid As EnumListid
    End Structure

    ''' <summary>How HiliteVerse renders verses: which verses (Refxs), how they are marked and referenced.</summary>
    Public Structure StructHiliteMode
        Public Mode As ModRtz.EnumHiliteMode
        Public Style As ModRtz.EnumHiliteStyle
        Public Refxs() As Integer
        Public RefStyle As EnumRefStyle
        Public RefUnderline As Boolean
        Public RefSkipLine As Boolean
        Public ColorFlag As Boolean
        Public PeoplePlacesFlag As Boolean
        Public HtagListsFlag As Boolean
        Public HtagVersesFlag As Boolean
        Public HtagWordsFlag As Boolean
        Public UseWpos As Boolean
        Public UpToWpos As Integer
    End Structure

    ''' <summary>A hot spot in a rendered text: a word, a list entry or a verse reference.</summary>
    Public Structure StructHtag
        Public Code As ModRtz.EnumHtagCode
        Public Location As StructLocation
        Public Text As String
        Public Selstart As Integer
        Public Sellength As Integer
        Public Rect As Rectangle
    End Structure

    Public Structure StructSq
        Public Refx As Integer
        Public Question As String
        Public Answer As String
    End Structure

    Public Structure StructCommentary
        Public Chapterx As Integer
        Public Level As String
        Public Levelx As Integer
        Public Hot As Boolean
        Public RefxLow As Integer
        Public RefxHigh As Integer
        Public Comment As String
    End Structure

    Public Structure StructTextData
        Public Structure StructVerse
            Public Refx As Integer
            ''' <summary>The verse's key (VerseKey, = Refx) as VerseDbread reads it.</summary>
            Public Key As Integer
            Public Ref As String
            Public Text As String
            Public ChapterKey As Integer
            Public Vnbr As Integer
            Public _Memory As EnumRangeFilter
            Public _MemoryConsec As Integer
        End Structure
        Public Structure StructChapter
            Public Chapterx As Integer
            Public Mini As String
            Public Full As String
            Public RefxLow As Integer
            Public RefxHigh As Integer
        End Structure
        Public Structure StructWordx
            Public WordxKey As Integer
            Public Word As String
            Public Occurs As Integer
            Public Keyword As Integer
        End Structure
        Public Structure StructBreakdown
            Public Title As String
            Public Refxs As List(Of Integer)
        End Structure
        Public Title As String
        Public Verses() As StructVerse
        Public Chapters() As StructChapter
        Public Wordxs() As StructWordx
        Public Breakdowns() As StructBreakdown
    End Structure

    ''' <summary>The text, loaded by TextStart.</summary>
    Public TextData As StructTextData
#End Region

#Region "SECTION TEXT DATA"
    ''' <summary>The text this program ships: its driver (short name) and title.</summary>
    Private Const TextDriver As String = "Hb"
    Private Const TextTitle As String = "Harbor"

    ''' <summary>A memory verse and the prompt its flashcard shows.</summary>
    Public Structure StructMemory
        Public Refx As Integer
        Public Prompt As String
    End Structure

    ''' <summary>One occurrence of a word: its verse and word position.</summary>
    Public Structure StructConcord
        Public WordxKey As Integer
        Public Refx As Integer
        Public Wpos As Integer
    End Structure

    Public Enum EnumSearchBy
        WordxKey
        Word
    End Enum

    ''' <summary>The divisions an organization may have; the names begin with the organization's code.</summary>
    Public Enum EnumDivision
        None
        UPCJR_Beginner
        UPCJR_Experienced
    End Enum

    ''' <summary>WordxKey by word (upper case), filled by TextStart.</summary>
    Private WordxKeys As New Dictionary(Of String, Integer)

    ''' <summary>
    ''' A text's driver, the short name its databases carry in their Control row: Driver "" is the
    ''' program's own text ("Hb"); Full gives the text's title ("Harbor") instead.
    ''' </summary>
    Public Function FileDriver(Driver As String, Full As Boolean) As String
        If Driver = "" Then Driver = TextDriver
        If Full And Driver = TextDriver Then Return TextTitle
        Return Driver
    End Function

    ''' <summary>
    ''' The text database beside the program. Concord: the caller reads the concordance, which the same
    ''' file holds.
    ''' </summary>
    Public Function FileSt(Concord As Boolean) As String
        Return PathProgFiles & "\Text" & ExtWithDot(EnumExt.datadb)
    End Function

    ''' <summary>A reader over Sql with its "?" placeholders given Values in order.</summary>
    Private Function StDr(Conn As SQLiteConnection, Sql As String, ParamArray Values() As Object) As SQLiteDataReader
        Dim Cmd As New SQLiteCommand(Sql, Conn)
        For Each Value As Object In Values
            Cmd.Parameters.Add(New SQLiteParameter With {.Value = Value})
        Next
        Return Cmd.ExecuteReader()
    End Function

    ''' <summary>
    ''' Loads TextData from the text database: the title, chapters, verses (with their memory marks),
    ''' words and breakdown units; then the range settings, whose defaults depend on the text.
    ''' </summary>
    Public Sub TextStart()
        Dim Count As Integer
        Using Conn As SQLiteConnection = SQLiteConn(FileSt(False))
            Using Dr As SQLiteDataReader = SQLiteDr(Conn, "SELECT ControlTitle FROM Control")
                If Dr.Read() Then TextData.Title = SqlGetValueStr(Dr, "ControlTitle")
            End Using

            Count = -1
            Using Dr As SQLiteDataReader = SQLiteDr(Conn, "SELECT * FROM Chapter ORDER BY ChapterKey", Count)
                ReDim TextData.Chapters(Count)
                Do While Dr.Read()
                    Dim Chapterx As Integer = CInt(SqlGetValueInt(Dr, "ChapterKey"))
                    With TextData.Chapters(Chapterx)
                        .Chapterx = Chapterx
                        .Mini = SqlGetValueStr(Dr, "ChapterMini")
                        .Full = SqlGetValueStr(Dr, "ChapterFull")
                        .RefxLow = CInt(SqlGetValueInt(Dr, "ChapterRefxLow"))
                        .RefxHigh = CInt(SqlGetValueInt(Dr, "ChapterRefxHigh"))
                    End With
                Loop
            End Using

            Count = -1
            Using Dr As SQLiteDataReader = SQLiteDr(Conn, "SELECT * FROM Verse ORDER BY VerseKey", Count)
                ReDim TextData.Verses(Count)
                Dim Consec As Integer = 0
                Do While Dr.Read()
                    Dim Refx As Integer = CInt(SqlGetValueInt(Dr, "VerseKey"))
                    TextData.Verses(Refx) = VerseFromDr(Dr)
                    ' A run of memory verses counts up: 1 for its first verse, 2 for the next, ...
                    With TextData.Verses(Refx)
                        Consec = If(._Memory = EnumRangeFilter.Memory, Consec + 1, 0)
                        ._MemoryConsec = Consec
                    End With
                Loop
            End Using

            Count = -1
            WordxKeys.Clear()
            Using Dr As SQLiteDataReader = SQLiteDr(Conn, "SELECT * FROM Word ORDER BY WordKey", Count)
                ReDim TextData.Wordxs(Count)
                Do While Dr.Read()
                    Dim Wordx As Integer = CInt(SqlGetValueInt(Dr, "WordKey"))
                    With TextData.Wordxs(Wordx)
                        .WordxKey = Wordx
                        .Word = SqlGetValueStr(Dr, "WordText")
                        .Occurs = CInt(SqlGetValueInt(Dr, "WordOccurs"))
                        .Keyword = CInt(SqlGetValueInt(Dr, "WordKeyword"))
                        WordxKeys(.Word) = Wordx
                    End With
                Loop
            End Using

            Count = -1
            Using Dr As SQLiteDataReader = SQLiteDr(Conn, "SELECT * FROM Breakdown ORDER BY BreakdownKey", Count)
                ReDim TextData.Breakdowns(Count - 1)
                Dim Breakdownx As Integer = 0
                Do While Dr.Read()
                    With TextData.Breakdowns(Breakdownx)
                        .Title = SqlGetValueStr(Dr, "BreakdownTitle")
                        Dim RefxLow As Integer = CInt(SqlGetValueInt(Dr, "BreakdownRefxLow"))
                        .Refxs = Enumerable.Range(RefxLow, CInt(SqlGetValueInt(Dr, "BreakdownRefxHigh")) - RefxLow + 1).ToList
                    End With
                    Breakdownx += 1
                Loop
            End Using
        End Using
        SettingsRangesInit()
        SettingsRead(EnumSettingsRangeFileType.Main, SettingsRangesFile, SettingsRanges)
    End Sub

    Private Function VerseFromDr(Dr As SQLiteDataReader) As StructTextData.StructVerse
        Dim Verse As New StructTextData.StructVerse
        With Verse
            .Refx = CInt(SqlGetValueInt(Dr, "VerseKey"))
            .Key = .Refx
            .Ref = SqlGetValueStr(Dr, "VerseRef")
            .Text = SqlGetValueStr(Dr, "VerseText")
            .ChapterKey = CInt(SqlGetValueInt(Dr, "VerseChapterKey"))
            .Vnbr = CInt(SqlGetValueInt(Dr, "VerseNbr"))
            ._Memory = If(SqlGetValueInt(Dr, "VerseMemory") <> 0, EnumRangeFilter.Memory, EnumRangeFilter.None)
        End With
        Return Verse
    End Function

    Public Function Verse(Refx As Integer) As StructTextData.StructVerse
        Return TextData.Verses(Refx)
    End Function

    Public Function Chapter(Chapterx As Integer) As StructTextData.StructChapter
        Return TextData.Chapters(Chapterx)
    End Function
#End Region

#Region "SECTION READERS"
    ''' <summary>
    ''' The verses of Range (its memory filter too) that hold the Keys (any, or all with AllKeys), as
    ''' verse index 1 up (index 0 unused); Nothing when none.
    ''' </summary>
    Public Function VerseDbread(Range As StructRange, Keys As List(Of String), AllKeys As Boolean) As StructTextData.StructVerse()
        Dim Verses As New List(Of StructTextData.StructVerse) From {New StructTextData.StructVerse}
        Using Conn As SQLiteConnection = SQLiteConn(FileSt(False))
            Using Dr As SQLiteDataReader = SQLiteDr(Conn, "SELECT * FROM Verse " & VerseDbreadPattern(Range, Keys, AllKeys) & " ORDER BY VerseKey")
                Do While Dr.Read()
                    Verses.Add(VerseFromDr(Dr))
                Loop
            End Using
        End Using
        If Verses.Count = 1 Then Return Nothing
        Return Verses.ToArray
    End Function

    ''' <summary>True when verse Refx holds the run of words KeyWords.</summary>
    Private Function VerseHolds(Refx As Integer, KeyWords As String) As Boolean
        Dim Wpos, Wlen As Integer
        Return IndexOfRawwords(0, TextData.Verses(Refx).Text, KeyWords, Wpos, Wlen, 0) >= 0
    End Function

    ''' <summary>
    ''' The WHERE clause (or "") that follows "FROM Verse" to pick Range's verses (its memory filter too)
    ''' that hold the Keys: any key, or all of them with AllKeys. A key is a run of words, upper case,
    ''' "*" standing for any letters; it matches whole words of the verse, punctuation aside.
    ''' </summary>
    Public Function VerseDbreadPattern(Range As StructRange, Keys As List(Of String), AllKeys As Boolean) As String
        Dim KeyConds As New List(Of String)
        If Keys IsNot Nothing Then
            For Each Key As String In Keys
                If Key.Trim = "" Then Continue For
                ' The verses that hold the key are found in TextData, so no text of the key enters the SQL.
                Dim KeyWords As String = Key.Trim.ToUpper
                Dim Refxs = Enumerable.Range(1, TextData.Verses.GetUpperBound(0)).Where(Function(Refx) VerseHolds(Refx, KeyWords))
                KeyConds.Add("VerseKey IN (" & String.Join(",", Refxs.Select(Function(Refx) Refx.ToString).DefaultIfEmpty("0")) & ")")
            Next
        End If
        Dim Conds As New List(Of String)
        Dim RangeCond As String = RangeSql(Range, "VerseKey", False, True, False)
        If RangeCond <> "" Then Conds.Add(RangeCond)
        If KeyConds.Count > 0 Then Conds.Add("(" & String.Join(If(AllKeys, " AND ", " OR "), KeyConds) & ")")
        Return SqlWhere(String.Join(" AND ", Conds))
    End Function

    ''' <summary>
    ''' The occurrences in Range of the word WordxKey (SearchBy WordxKey) or Word (SearchBy Word), in text
    ''' order; FilterSelectUse applies the range's memory filter. Nothing when none.
    ''' </summary>
    Public Function ConcordDbread(Range As StructRange, SearchBy As EnumSearchBy, WordxKey As Integer, Word As String, FilterSelectUse As Boolean) As StructConcord()
        If SearchBy = EnumSearchBy.Word Then WordxKey = WordWordx(Word)
        Dim Concords As New List(Of StructConcord)
        Dim RangeCond As String = RangeSql(Range, "ConcordRefx", False, FilterSelectUse, False)
        Using Conn As SQLiteConnection = SQLiteConn(FileSt(True))
            Using Dr As SQLiteDataReader = StDr(Conn, "SELECT * FROM Concord WHERE ConcordWordxKey = ?" & If(RangeCond = "", "", " AND " & RangeCond) & " ORDER BY ConcordRefx, ConcordWpos", WordxKey)
                Do While Dr.Read()
                    Concords.Add(New StructConcord With {.WordxKey = WordxKey,
                                                         .Refx = CInt(SqlGetValueInt(Dr, "ConcordRefx")),
                                                         .Wpos = CInt(SqlGetValueInt(Dr, "ConcordWpos"))})
                Loop
            End Using
        End Using
        If Concords.Count = 0 Then Return Nothing
        Return Concords.ToArray
    End Function

    ''' <summary>
    ''' The keyword list Listid over Range: Keywords1..Keywords4 the words of that class, Keywords the
    ''' classes 1 to OccursHiliteLimit (0 = all four), Topics the words of the Topics list; WordxKey above
    ''' 0 keeps that word only. A word is listed when it occurs in Range (review and memory filter
    ''' applied). EntryPerOccurrence gives one entry per occurrence in Range, else one entry per word
    ''' with all its occurrences as Locations. Sorted by SortOrder; Nothing when none.
    ''' </summary>
    Public Function KeywordDbread(Range As StructRange, Listid As EnumListid, OccursHiliteLimit As Integer, WordxKey As Integer, EntryPerOccurrence As Boolean, SortOrder As EnumSortOrder) As StructEntry()
        Dim ClassCond As String
        Dim Values As New List(Of Object)
        Select Case Listid
            Case EnumListid.Keywords
                ClassCond = "WordKeyword BETWEEN 1 AND ?" : Values.Add(If(OccursHiliteLimit > 0, OccursHiliteLimit, 4))
            Case EnumListid.Topics
                ClassCond = "WordText IN (SELECT upper(ManlistText) FROM Manlist WHERE ManlistListid = ?)" : Values.Add(CInt(EnumListid.Topics))
            Case Else
                ClassCond = "WordKeyword = ?" : Values.Add(CInt(Listid) - CInt(EnumListid.Keywords))
        End Select
        Dim RangeCond As String = RangeSql(Range, "ConcordRefx", True, True, False)
        Dim Sql As String = "SELECT WordKey, WordText, WordOccurs, ConcordRefx, ConcordWpos FROM Word JOIN Concord ON ConcordWordxKey = WordKey WHERE " & ClassCond
        If RangeCond <> "" Then
            Sql &= If(EntryPerOccurrence, " AND " & RangeCond, " AND WordKey IN (SELECT ConcordWordxKey FROM Concord WHERE " & RangeCond & ")")
        End If
        If WordxKey > 0 Then Sql &= " AND WordKey = ?" : Values.Add(WordxKey)
        Sql &= " ORDER BY " & If(SortOrder = EnumSortOrder.Alpha, "WordText, ", "") & "ConcordRefx, ConcordWpos"

        Dim Entrys As New List(Of StructEntry)
        Dim Locations As New Dictionary(Of Integer, List(Of StructLocation))
        Using Conn As SQLiteConnection = SQLiteConn(FileSt(True))
            Using Dr As SQLiteDataReader = StDr(Conn, Sql, Values.ToArray)
                Do While Dr.Read()
                    Dim Wordx As Integer = CInt(SqlGetValueInt(Dr, "WordKey"))
                    Dim Location As New StructLocation With {.Refx = CInt(SqlGetValueInt(Dr, "ConcordRefx")), .Wpos = CInt(SqlGetValueInt(Dr, "ConcordWpos")), .Wlen = 1}
                    If EntryPerOccurrence OrElse Not Locations.ContainsKey(Wordx) Then
                        Entrys.Add(New StructEntry With {.Text = SqlGetValueStr(Dr, "WordText"), .WordxKey = Wordx,
                                                         .Occurs = CInt(SqlGetValueInt(Dr, "WordOccurs")), .Listid = Listid,
                                                         .Locations = {Location}})
                        If Not EntryPerOccurrence Then Locations(Wordx) = New List(Of StructLocation) From {Location}
                    Else
                        Locations(Wordx).Add(Location)
                    End If
                Loop
            End Using
        End Using
        If Entrys.Count = 0 Then Return Nothing
        If Not EntryPerOccurrence Then
            For Entryx As Integer = 0 To Entrys.Count - 1
                Dim Entry As StructEntry = Entrys(Entryx)
                Entry.Locations = Locations(Entry.WordxKey).ToArray
                Entrys(Entryx) = Entry
            Next
        End If
        Return Entrys.ToArray
    End Function

    ''' <summary>
    ''' The entries of the hand-made lists Listids in Range (review and memory filter applied), one per
    ''' place an entry stands, sorted by SortOrder (Descending reverses it). Refx/Wpos above 0 keep those
    ''' at that verse/word; Max above 0 keeps the first Max; Text not "" keeps those with that text (a
    ''' pattern with "*" when TextLike). Distinct makes one entry per text holding all its places;
    ''' HiliteFill marks each place in Hilite; ShowProgress drives the status bar's progress.
    ''' Occurs is how often the entry's text stands in its list over the whole text. Nothing when none.
    ''' </summary>
    Public Function ManlistDbread(Range As StructRange, Listids() As EnumListid, SortOrder As EnumSortOrder, Refx As Integer, Wpos As Integer, Max As Integer,
                                  Text As String, TextLike As Boolean, ShowProgress As Boolean, Distinct As Boolean, HiliteFill As Boolean, Descending As Boolean) As StructEntry()
        Dim Conds As New List(Of String) From {"ManlistListid IN (" & String.Join(",", Listids.Select(Function(Listid) "?")) & ")"}
        Dim Values As New List(Of Object)(Listids.Select(Function(Listid) CObj(CInt(Listid))))
        Dim RangeCond As String = RangeSql(Range, "ManlistRefx", True, True, False)
        If RangeCond <> "" Then Conds.Add(RangeCond)
        If Refx > 0 Then Conds.Add("ManlistRefx = ?") : Values.Add(Refx)
        If Wpos > 0 Then Conds.Add("ManlistWpos = ?") : Values.Add(Wpos)
        If Text <> "" Then
            Conds.Add(If(TextLike, "ManlistText LIKE ?", "ManlistText = ?"))
            Values.Add(If(TextLike, Text.Replace("*", "%"), Text))
        End If
        Dim Dir As String = If(Descending, " DESC", "")
        Dim Sql As String = "SELECT *, (SELECT COUNT(*) FROM Manlist M WHERE M.ManlistListid = Manlist.ManlistListid AND M.ManlistText = Manlist.ManlistText) AS Occurs FROM Manlist" &
            SqlWhere(String.Join(" AND ", Conds)) & " ORDER BY " &
            If(SortOrder = EnumSortOrder.Alpha, "ManlistText" & Dir & ", ", "") & "ManlistRefx" & Dir & ", ManlistWpos" & Dir & ", ManlistListid" &
            If(Max > 0, " LIMIT ?", "")
        If Max > 0 Then Values.Add(Max)

        Dim Entrys As New List(Of StructEntry)
        Dim Count As Integer
        Using Conn As SQLiteConnection = SQLiteConn(FileSt(False))
            Using Dr As SQLiteDataReader = StDr(Conn, Sql, Values.ToArray)
                Do While Dr.Read()
                    Count += 1
                    If ShowProgress Then UpdateProgress(True, Count, Math.Max(Count, Max), "")
                    Dim Location As New StructLocation With {.Refx = CInt(SqlGetValueInt(Dr, "ManlistRefx")), .RefxTo = CInt(SqlGetValueInt(Dr, "ManlistRefxTo")),
                                                             .Wpos = CInt(SqlGetValueInt(Dr, "ManlistWpos")), .Wlen = CInt(SqlGetValueInt(Dr, "ManlistWlen"))}
                    Dim EntryText As String = SqlGetValueStr(Dr, "ManlistText")
                    Dim Entryx As Integer = If(Distinct, Entrys.FindIndex(Function(E) E.Text = EntryText), -1)
                    If Entryx < 0 Then
                        Entrys.Add(New StructEntry With {.Text = EntryText, .WordxKey = WordWordx(EntryText), .Occurs = CInt(SqlGetValueInt(Dr, "Occurs")),
                                                         .Listid = CType(SqlGetValueInt(Dr, "ManlistListid"), EnumListid), .Locations = {}})
                        Entryx = Entrys.Count - 1
                    End If
                    Dim Entry As StructEntry = Entrys(Entryx)
                    Entry.Locations = Entry.Locations.Concat({Location}).ToArray
                    If HiliteFill Then
                        Entry.Hilite = If(Entry.Hilite, {}).Concat({New StructHilite With {.Location = Location, .Style = ModRtz.EnumHiliteStyle.KeywordsSquareInverse, .Word = EntryText}}).ToArray
                    End If
                    Entrys(Entryx) = Entry
                Loop
            End Using
        End Using
        If ShowProgress Then UpdateProgress(True, 0, 0, "")
        If Entrys.Count = 0 Then Return Nothing
        Return Entrys.ToArray
    End Function

    ''' <summary>
    ''' The commentary of Range (entries whose first verse is in it) in their order, of the kinds asked
    ''' for: Headings (Level "I.", "A.", ...), Hot (verse entries), Plain (commentary without a heading).
    ''' Nothing when none.
    ''' </summary>
    Public Function CommentaryDbread(Range As StructRange, Headings As Boolean, Hot As Boolean, Plain As Boolean) As StructCommentary()
        Dim Commentarys As New List(Of StructCommentary)
        Using Conn As SQLiteConnection = SQLiteConn(FileSt(False))
            Using Dr As SQLiteDataReader = SQLiteDr(Conn, "SELECT * FROM Commentary" & SqlWhere(RangeSql(Range, "CommentaryRefxLow", False, False, False)) & " ORDER BY CommentaryKey")
                Do While Dr.Read()
                    Dim Commentary As New StructCommentary With {
                        .Chapterx = CInt(SqlGetValueInt(Dr, "CommentaryChapterx")),
                        .Level = SqlGetValueStr(Dr, "CommentaryLevel"),
                        .Levelx = CInt(SqlGetValueInt(Dr, "CommentaryLevelx")),
                        .Hot = SqlGetValueInt(Dr, "CommentaryHot") <> 0,
                        .RefxLow = CInt(SqlGetValueInt(Dr, "CommentaryRefxLow")),
                        .RefxHigh = CInt(SqlGetValueInt(Dr, "CommentaryRefxHigh")),
                        .Comment = SqlGetValueStr(Dr, "CommentaryComment")}
                    Select Case True
                        Case Commentary.Hot : If Hot Then Commentarys.Add(Commentary)
                        Case Commentary.Level.Trim = "" : If Plain Then Commentarys.Add(Commentary)
                        Case Else : If Headings Then Commentarys.Add(Commentary)
                    End Select
                Loop
            End Using
        End Using
        If Commentarys.Count = 0 Then Return Nothing
        Return Commentarys.ToArray
    End Function

    ''' <summary>The study questions (the organization's Sq database) on the verses of Range, in text order.</summary>
    Public Function SqDbread(Range As StructRange) As StructSq()
        Dim Sqs As New List(Of StructSq)
        Using Conn As SQLiteConnection = SQLiteConn(PathProgFiles & "\" & FileWithOrgcode("Sq") & ExtWithDot(EnumExt.datadb))
            Using Dr As SQLiteDataReader = SQLiteDr(Conn, "SELECT * FROM Sq ORDER BY SqRefx, SqKey")
                Do While Dr.Read()
                    Dim Refx As Integer = CInt(SqlGetValueInt(Dr, "SqRefx"))
                    If RangeRefxIn(Range, Refx, False, True) Then
                        Sqs.Add(New StructSq With {.Refx = Refx, .Question = SqlGetValueStr(Dr, "SqQuestion"), .Answer = SqlGetValueStr(Dr, "SqAnswer")})
                    End If
                Loop
            End Using
        End Using
        Return Sqs.ToArray
    End Function

    ''' <summary>The memory verse Refx and its prompt (Prompt "" when Refx is no memory verse).</summary>
    Public Function MemoryGet(Refx As Integer) As StructMemory
        Dim Memory As New StructMemory With {.Refx = Refx, .Prompt = ""}
        Using Conn As SQLiteConnection = SQLiteConn(FileSt(False))
            Using Dr As SQLiteDataReader = StDr(Conn, "SELECT MemoryPrompt FROM Memory WHERE MemoryRefx = ?", Refx)
                If Dr.Read() Then Memory.Prompt = SqlGetValueStr(Dr, "MemoryPrompt")
            End Using
        End Using
        Return Memory
    End Function
#End Region

#Region "SECTION RANGES"
    ''' <summary>The range settings' rows: one per kind of range a screen keeps.</summary>
    Public Enum EnumSettingsRangeFileType
        Main = 0
    End Enum

    ''' <summary>The range settings' slots (FrmScripture, FrmQuote and FrmChapterAnalysis use 2 and 10).</summary>
    Public Enum EnumSettingsRanges
        Type = 0                ' Int: EnumRangeType
        Chapters = 1            ' Str: "1,3,4" ("" = the whole text)
        Textx = 2               ' Int: the breakdown unit (or item) a reader shows again
        CustomRefxLow = 3       ' Int
        CustomRefxHigh = 4      ' Int
        Breakdown = 5           ' Bool: the range is breakdown units BreakdownLow..BreakdownHigh
        BreakdownLow = 6        ' Int
        BreakdownHigh = 7       ' Int
        BreakdownMode = 8       ' Bool: ForceBreakdownMode, the readers list breakdown units (default off)
        FilterSelect = 10       ' Int: EnumRangeFilterSelect
    End Enum

    Public SettingsRanges(EnumSettingsRangeFileType.Main, EnumSettingsRanges.FilterSelect) As ModSettingsFile.StructSettings
    Public SettingsRangesFile As String

    ''' <summary>The types and defaults of the range settings: the whole text, no filter.</summary>
    Private Sub SettingsRangesInit()
        SettingsRangesFile = PathAppDataSettings & "\Ranges" & ExtWithDot(EnumExt.txt)
        Dim Row As Integer = EnumSettingsRangeFileType.Main
        SettingsField(Row, SettingsRanges, EnumSettingsRanges.Type, EnumSettingsType.Int, EnumRangeType.Chapters)
        SettingsField(Row, SettingsRanges, EnumSettingsRanges.Chapters, EnumSettingsType.Str, "")
        SettingsField(Row, SettingsRanges, EnumSettingsRanges.Textx, EnumSettingsType.Int, 0)
        SettingsField(Row, SettingsRanges, EnumSettingsRanges.CustomRefxLow, EnumSettingsType.Int, 1)
        SettingsField(Row, SettingsRanges, EnumSettingsRanges.CustomRefxHigh, EnumSettingsType.Int, TextData.Verses.GetUpperBound(0))
        SettingsField(Row, SettingsRanges, EnumSettingsRanges.Breakdown, EnumSettingsType.Bool, False)
        SettingsField(Row, SettingsRanges, EnumSettingsRanges.BreakdownLow, EnumSettingsType.Int, 0)
        SettingsField(Row, SettingsRanges, EnumSettingsRanges.BreakdownHigh, EnumSettingsType.Int, 0)
        SettingsField(Row, SettingsRanges, EnumSettingsRanges.BreakdownMode, EnumSettingsType.Bool, False)
        SettingsField(Row, SettingsRanges, EnumSettingsRanges.FilterSelect, EnumSettingsType.Int, EnumRangeFilterSelect.Off)
    End Sub

    ''' <summary>The range saved in the range settings' row FileType.</summary>
    Public Function RangeFromSettings(FileType As EnumSettingsRangeFileType) As StructRange
        Return New StructRange With {
            .Type = CType(SettingsRanges(FileType, EnumSettingsRanges.Type).Int, EnumRangeType),
            .Chapters = SettingsRanges(FileType, EnumSettingsRanges.Chapters).Str,
            .CustomRefxLow = SettingsRanges(FileType, EnumSettingsRanges.CustomRefxLow).Int,
            .CustomRefxHigh = SettingsRanges(FileType, EnumSettingsRanges.CustomRefxHigh).Int,
            .Breakdown = SettingsRanges(FileType, EnumSettingsRanges.Breakdown).Bool,
            .BreakdownLow = SettingsRanges(FileType, EnumSettingsRanges.BreakdownLow).Int,
            .BreakdownHigh = SettingsRanges(FileType, EnumSettingsRanges.BreakdownHigh).Int,
            .FilterSelect = CType(SettingsRanges(FileType, EnumSettingsRanges.FilterSelect).Int, EnumRangeFilterSelect)}
    End Function

    ''' <summary>Keeps Range in the range settings' row FileType and saves them (the Range control's Save).</summary>
    Public Sub RangeSave(Range As StructRange, Optional FileType As EnumSettingsRangeFileType = EnumSettingsRangeFileType.Main)
        SettingsRanges(FileType, EnumSettingsRanges.Type).Int = Range.Type
        SettingsRanges(FileType, EnumSettingsRanges.Chapters).Str = If(Range.Chapters, "")
        SettingsRanges(FileType, EnumSettingsRanges.CustomRefxLow).Int = Range.CustomRefxLow
        SettingsRanges(FileType, EnumSettingsRanges.CustomRefxHigh).Int = Range.CustomRefxHigh
        SettingsRanges(FileType, EnumSettingsRanges.Breakdown).Bool = Range.Breakdown
        SettingsRanges(FileType, EnumSettingsRanges.BreakdownLow).Int = Range.BreakdownLow
        SettingsRanges(FileType, EnumSettingsRanges.BreakdownHigh).Int = Range.BreakdownHigh
        SettingsRanges(FileType, EnumSettingsRanges.FilterSelect).Int = Range.FilterSelect
        SettingsSave(FileType, SettingsRangesFile, SettingsRanges)
    End Sub

    ''' <summary>The readers list breakdown (page) units instead of chapters: the range setting BreakdownMode.</summary>
    Public ReadOnly Property ForceBreakdownMode As Boolean
        Get
            Return SettingsRanges(EnumSettingsRangeFileType.Main, EnumSettingsRanges.BreakdownMode).Bool
        End Get
    End Property

    ''' <summary>The chapterxs Range lists ("1,3,4", or a deck's "1;3;4;"); none for the whole text ("" or Nothing).</summary>
    Private Function RangeChapterList(Range As StructRange) As List(Of Integer)
        Return (Range.Chapters & "").Split({","c, ";"c}).Where(Function(Part) Val(Part) > 0).Select(Function(Part) CInt(Val(Part))).ToList
    End Function

    ''' <summary>
    ''' Whether verse Refx is in Range: its chapters (none = the whole text) or CustomRefxLow..High; with
    ''' ReviewFlagUse and the range's ReviewFlag every verse before the range too; with FilterSelectUse
    ''' and the filter Memory only memory verses.
    ''' </summary>
    Public Function RangeRefxIn(Range As StructRange, Refx As Integer, ReviewFlagUse As Boolean, FilterSelectUse As Boolean) As Boolean
        If Refx < 1 OrElse Refx > TextData.Verses.GetUpperBound(0) Then Return False
        Dim Review As Boolean = ReviewFlagUse And Range.ReviewFlag
        Dim RefxIn As Boolean
        If Range.Type = EnumRangeType.Custom Then
            RefxIn = Refx <= Range.CustomRefxHigh AndAlso (Review OrElse Refx >= Range.CustomRefxLow)
        Else
            Dim Chapterxs As List(Of Integer) = RangeChapterList(Range)
            Dim Chapterx As Integer = TextData.Verses(Refx).ChapterKey
            RefxIn = Chapterxs.Count = 0 OrElse Chapterxs.Contains(Chapterx) OrElse (Review AndAlso Chapterx <= Chapterxs.Max)
        End If
        If RefxIn And FilterSelectUse Then RefxIn = RangeFilterSelectValid(Range.FilterSelect, Refx, False)
        Return RefxIn
    End Function

    ''' <summary>The verses of Range in text order (its review flag applied, and its memory filter with FilterSelectUse).</summary>
    Public Function RangeRefxs(Range As StructRange, Optional FilterSelectUse As Boolean = True) As Integer()
        Return Enumerable.Range(1, TextData.Verses.GetUpperBound(0)).Where(Function(Refx) RangeRefxIn(Range, Refx, True, FilterSelectUse)).ToArray
    End Function

    ''' <summary>
    ''' A SQL condition (or "" for all) on the verse key column Field for the verses of Range, as
    ''' RangeRefxIn has them; Negate gives the verses outside it.
    ''' </summary>
    Public Function RangeSql(Range As StructRange, Field As String, ReviewFlagUse As Boolean, FilterSelectUse As Boolean, Negate As Boolean) As String
        Dim Review As Boolean = ReviewFlagUse And Range.ReviewFlag
        Dim Conds As New List(Of String)
        If Range.Type = EnumRangeType.Custom Then
            Conds.Add(Field & " BETWEEN " & If(Review, 1, Range.CustomRefxLow).ToString & " AND " & Range.CustomRefxHigh.ToString)
        Else
            Dim Chapterxs As List(Of Integer) = RangeChapterList(Range)
            If Chapterxs.Count > 0 Then
                If Review Then Chapterxs = Enumerable.Range(1, Chapterxs.Max).ToList
                Conds.Add("(" & String.Join(" OR ", Chapterxs.Where(Function(Chapterx) Chapterx <= TextData.Chapters.GetUpperBound(0)).Select(
                    Function(Chapterx) Field & " BETWEEN " & TextData.Chapters(Chapterx).RefxLow.ToString & " AND " & TextData.Chapters(Chapterx).RefxHigh.ToString).DefaultIfEmpty("0")) & ")")
            End If
        End If
        If FilterSelectUse AndAlso Range.FilterSelect = EnumRangeFilterSelect.Memory Then
            Conds.Add(Field & " IN (" & String.Join(",", Enumerable.Range(1, TextData.Verses.GetUpperBound(0)).Where(
                Function(Refx) TextData.Verses(Refx)._Memory = EnumRangeFilter.Memory).Select(Function(Refx) Refx.ToString).DefaultIfEmpty("0")) & ")")
        End If
        Dim Cond As String = String.Join(" AND ", Conds)
        If Negate Then Return If(Cond = "", "0", "NOT (" & Cond & ")")
        Return Cond
    End Function

    ''' <summary>The chapters Range touches, in text order.</summary>
    Public Function RangeChapterxs(Range As StructRange) As Integer()
        Return RangeRefxs(Range, False).Select(Function(Refx) TextData.Verses(Refx).ChapterKey).Distinct.ToArray
    End Function

    ''' <summary>
    ''' Range in words: the text ("Hb", or "Harbor" when RefStyle is Full) for the whole text, then
    ''' "chapter 3" / "chapters 1-3, 5", the verses ("Hb 1:3-2:4") or the breakdown units; FilterInclude
    ''' adds the memory filter, ReviewInclude the review flag.
    ''' </summary>
    Public Function RangeDescrip(Range As StructRange, RefStyle As EnumRefStyle, FilterInclude As Boolean, ReviewInclude As Boolean) As String
        Dim Descrip As String
        Dim Name As String = If(RefStyle = EnumRefStyle.Full, TextData.Title, FileDriver("", False))
        Select Case True
            Case Range.Breakdown
                Descrip = TextData.Breakdowns(Range.BreakdownLow).Title
                If Range.BreakdownHigh > Range.BreakdownLow Then Descrip &= " - " & TextData.Breakdowns(Range.BreakdownHigh).Title
            Case Range.Type = EnumRangeType.Custom
                Descrip = RefxFormat(Range.CustomRefxLow, Range.CustomRefxHigh, RefStyle)
            Case Else
                Dim Chapterxs As List(Of Integer) = RangeChapterList(Range)
                Chapterxs.Sort()
                Descrip = Name
                If Chapterxs.Count > 0 Then
                    ' Runs of chapters are joined: 1,2,3,5 gives "1-3, 5".
                    Dim Runs As New List(Of String)
                    Dim Start As Integer = 0
                    For Index As Integer = 1 To Chapterxs.Count
                        If Index = Chapterxs.Count OrElse Chapterxs(Index) <> Chapterxs(Index - 1) + 1 Then
                            Runs.Add(Chapterxs(Start).ToString & If(Index - 1 > Start, "-" & Chapterxs(Index - 1).ToString, ""))
                            Start = Index
                        End If
                    Next
                    Descrip &= If(Chapterxs.Count = 1, " chapter ", " chapters ") & String.Join(", ", Runs)
                End If
        End Select
        If FilterInclude AndAlso Range.FilterSelect <> EnumRangeFilterSelect.Off Then Descrip &= " - " & RangeFilterSelectDescrip(ModInfo.Orgcodex, Range.FilterSelect)
        If ReviewInclude AndAlso Range.ReviewFlag Then Descrip &= " (review)"
        Return Descrip
    End Function

    ''' <summary>
    ''' Whether verse Refx passes the range filter Filter: all verses for Off, memory verses for Memory
    ''' (with PassageStart only the first verse of each run of memory verses).
    ''' </summary>
    Public Function RangeFilterSelectValid(Filter As EnumRangeFilterSelect, Refx As Integer, PassageStart As Boolean) As Boolean
        If Filter = EnumRangeFilterSelect.Off Then Return True
        With TextData.Verses(Refx)
            Return ._Memory = EnumRangeFilter.Memory AndAlso (Not PassageStart OrElse ._MemoryConsec = 1)
        End With
    End Function

    ''' <summary>The range filter in words, the same for every organization: "All verses" when off, else "Memory verses".</summary>
    Public Function RangeFilterSelectDescrip(Orgcodex As EnumOrgcodex, Filter As EnumRangeFilterSelect) As String
        If Filter = EnumRangeFilterSelect.Off Then Return "All verses"
        Return "Memory verses"
    End Function

    ''' <summary>
    ''' The image (index in FrmBitmaps.Iml16x16) that marks a verse's range filter: "Memory" for a memory
    ''' verse, "MemoryConsec" for one that carries on a run of memory verses; -1 for none. The same for
    ''' every organization.
    ''' </summary>
    Public Function RangeFilterImageIndex(Orgcodex As EnumOrgcodex, Memory As EnumRangeFilter, MemoryConsec As Integer) As Integer
        If Memory <> EnumRangeFilter.Memory Then Return -1
        Return ImageListGetIndex(FrmBitmaps.Iml16x16, If(MemoryConsec > 1, "MemoryConsec", "Memory"))
    End Function
#End Region

#Region "SECTION REFERENCES AND WORDS"
    ''' <summary>
    ''' The reference of verse Refx (to RefxTo when above it): Full "Harbor 1:3", Mini "Hb 1:3", VerseNbr
    ''' "3"; a span adds "-5", or "-2:4" into another chapter. "" for no verse.
    ''' </summary>
    Public Function RefxFormat(Refx As Integer, RefxTo As Integer, Style As EnumRefStyle) As String
        If Refx < 1 OrElse Refx > TextData.Verses.GetUpperBound(0) Then Return ""
        Dim Verse As StructTextData.StructVerse = TextData.Verses(Refx)
        Dim Ref As String
        Select Case Style
            Case EnumRefStyle.Full : Ref = TextData.Chapters(Verse.ChapterKey).Full & ":" & Verse.Vnbr
            Case EnumRefStyle.Mini : Ref = TextData.Chapters(Verse.ChapterKey).Mini & ":" & Verse.Vnbr
            Case Else : Ref = Verse.Vnbr.ToString
        End Select
        If RefxTo > Refx AndAlso RefxTo <= TextData.Verses.GetUpperBound(0) Then
            Dim VerseTo As StructTextData.StructVerse = TextData.Verses(RefxTo)
            Ref &= "-" & If(VerseTo.ChapterKey <> Verse.ChapterKey, VerseTo.ChapterKey & ":", "") & VerseTo.Vnbr
        End If
        Return Ref
    End Function

    ''' <summary>The verses Refx to RefxTo (RefxTo 0, or not above Refx, gives Refx alone).</summary>
    Public Function RefxsInit(Refx As Integer, RefxTo As Integer) As Integer()
        If RefxTo <= Refx Then Return {Refx}
        Return Enumerable.Range(Refx, RefxTo - Refx + 1).ToArray
    End Function

    ''' <summary>
    ''' The verse of a reference "c:v" (any name before it, "Hb 1:3", "Harbor 1:3"), or of "v" alone in
    ''' chapter Chapterx; 0 when there is no such verse.
    ''' </summary>
    Private Function RefParse(Ref As String, ByRef Chapterx As Integer) As Integer
        Dim Parts() As String = Ref.Trim.Split(" "c)
        Dim CV() As String = Parts(Parts.Length - 1).Split(":"c)
        If CV.Length > 1 Then Chapterx = CInt(Val(CV(0)))
        Dim Vnbr As Integer = CInt(Val(CV(CV.Length - 1)))
        If Chapterx < 1 OrElse Chapterx > TextData.Chapters.GetUpperBound(0) OrElse Vnbr < 1 Then Return 0
        Dim Refx As Integer = TextData.Chapters(Chapterx).RefxLow + Vnbr - 1
        If Refx > TextData.Chapters(Chapterx).RefxHigh Then Return 0
        Return Refx
    End Function

    ''' <summary>The verse of a reference such as "Hb 1:3" or "Harbor 1:3" (the first verse of a span); 0 when none.</summary>
    Public Function RefRefx(Ref As String) As Integer
        Return RefParse(Ref.Split("-"c)(0), 0)
    End Function

    ''' <summary>
    ''' Reads the reference in Text (the part in "[...]" when there is one: "[Hb 1:3]", "[Hb 1:3-5]",
    ''' "[Hb 1:3-2:4]", or "[3]" in chapter Chapterx) into its first and last verse (the same for one
    ''' verse); both 0 when there is none.
    ''' </summary>
    Public Sub RefHighLow(Chapterx As Integer, Text As String, ByRef RefxLow As Integer, ByRef RefxHigh As Integer)
        Dim Ref As String = Text
        Dim Posi As Integer = Text.IndexOf("[")
        If Posi >= 0 Then Ref = ModCommon.Truncate(Text.Substring(Posi + 1), "]", "")
        Dim Parts() As String = Ref.Split("-"c)
        RefxLow = RefParse(Parts(0), Chapterx)
        RefxHigh = If(Parts.Length > 1 And RefxLow > 0, RefParse(Parts(1), Chapterx), RefxLow)
    End Sub

    ''' <summary>The WordxKey of Word (any case); 0 when it is not in the text.</summary>
    Public Function WordWordx(Word As String) As Integer
        Dim Wordx As Integer
        If Word IsNot Nothing AndAlso WordxKeys.TryGetValue(Word.Trim.ToUpper, Wordx) Then Return Wordx
        Return 0
    End Function

    ''' <summary>The chapterx of a chapter's name, Mini ("Hb 3") or Full ("Harbor 3"); 0 when none.</summary>
    Public Function ChapterChapterx(Text As String) As Integer
        For Chapterx As Integer = 1 To TextData.Chapters.GetUpperBound(0)
            With TextData.Chapters(Chapterx)
                If String.Equals(Text.Trim, .Mini, StringComparison.OrdinalIgnoreCase) OrElse String.Equals(Text.Trim, .Full, StringComparison.OrdinalIgnoreCase) Then Return Chapterx
            End With
        Next
        Return 0
    End Function

    ''' <summary>
    ''' The highest keyword class (words used that many times) that is hilited as a keyword: 3 for the
    ''' organizations that study words used twice and three times (AG, NAZ), else 2.
    ''' </summary>
    Public ReadOnly Property KeywordOccursHiliteLimit As Integer
        Get
            Return If(OrgcodexIn(EnumOrgcodex.AG, EnumOrgcodex.NAZ), 3, 2)
        End Get
    End Property

    ''' <summary>
    ''' The division the user typed (FrmUser): a division's name ("UPCJR_Beginner", "UPCJR Beginner"),
    ''' or its name within the organization ("Beginner"); None when it names no division.
    ''' </summary>
    Public Function DivisionFromString(Text As String) As EnumDivision
        Dim Name As String = (Text & "").Trim.Replace(" ", "_").Replace("-", "_")
        Dim Division As EnumDivision
        If Name = "" Then Return EnumDivision.None
        If [Enum].TryParse(ModInfo.Orgcodex.ToString & "_" & Name, True, Division) Then Return Division
        If [Enum].TryParse(Name, True, Division) AndAlso Not IsNumeric(Name) Then Return Division
        Return EnumDivision.None
    End Function
#End Region

End Module
