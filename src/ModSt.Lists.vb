''' <summary>
''' The list types (EnumListid): which an organization uses, their titles and images, the list of
''' types and of entries the Lists screen shows, and the entries the chapter analysis groups.
''' </summary>
Partial Module ModSt

#Region "SECTION LIST TYPES"
    ''' <summary>
    ''' The list types an organization uses, in EnumListid order. Each flag adds a group: Topics; the
    ''' word-study lists (uniques, pairs); the keyword lists with the org's keyword classes and word
    ''' lists (phrases, ...); people and places; the analysis lists (sections, parentheticals, ...) the
    ''' org has; My Stuff; the word indexes; the verse list.
    ''' </summary>
    Public Function ListidsForOrgcodex(Orgcodex As ModCommon.EnumOrgcodex, TopicsFlag As Boolean, WordStudyFlag As Boolean,
                                       KeywordsFlag As Boolean, PeoplePlacesFlag As Boolean, AnalysisFlag As Boolean,
                                       MyStuffFlag As Boolean, WordsFlag As Boolean, VerseFlag As Boolean) As List(Of EnumListid)
        Dim Listids As New List(Of EnumListid)
        If TopicsFlag Then Listids.Add(EnumListid.Topics)
        If WordStudyFlag Then Listids.AddRange({EnumListid.Uniques, EnumListid.Pairs})
        If KeywordsFlag Then
            Listids.AddRange({EnumListid.Keywords, EnumListid.Keywords1, EnumListid.Phrases})
            Select Case Orgcodex
                Case EnumOrgcodex.BBT
                    Listids.AddRange({EnumListid.Keywords2, EnumListid.Alliterations, EnumListid.BackToBacks})
                Case EnumOrgcodex.BBB
                Case EnumOrgcodex.UPCJR, EnumOrgcodex.UPCSR, EnumOrgcodex.NAZ
                    Listids.AddRange({EnumListid.Keywords2, EnumListid.Keywords3})
                Case EnumOrgcodex.CMA
                    Listids.AddRange({EnumListid.WordPhrase2, EnumListid.WordPhrase3})
                Case Else
                    Listids.Add(EnumListid.Keywords2)
            End Select
        End If
        If PeoplePlacesFlag Then Listids.AddRange({EnumListid.ProperPeople, EnumListid.ProperPlaces})
        If AnalysisFlag Then
            Select Case Orgcodex
                Case EnumOrgcodex.AG
                    Listids.AddRange({EnumListid.Sections, EnumListid.Parentheticals, EnumListid.Exclamations,
                                      EnumListid.Questions, EnumListid.OldTestaments})
                Case EnumOrgcodex.BBT, EnumOrgcodex.BBB
                    Listids.AddRange({EnumListid.Sections, EnumListid.Parentheticals, EnumListid.Exclamations, EnumListid.Questions})
                Case EnumOrgcodex.UPCJR, EnumOrgcodex.UPCSR, EnumOrgcodex.BQF, EnumOrgcodex.FM, EnumOrgcodex.CMA
                    Listids.AddRange({EnumListid.Sections, EnumListid.Parentheticals, EnumListid.Questions})
            End Select
        End If
        If MyStuffFlag Then Listids.Add(EnumListid.MyStuffItems)
        If WordsFlag Then Listids.AddRange({EnumListid.WordsAlphaForward, EnumListid.WordsAlphaReverse, EnumListid.WordsPhrase})
        If VerseFlag Then Listids.Add(EnumListid.Verse)
        Listids.Sort()
        Return Listids
    End Function

    ''' <summary>A list type's title, plural ("People") or singular ("Person").</summary>
    Public Function ListidTitle(Listid As EnumListid, Plural As Boolean) As String
        Dim Titles As String
        Select Case Listid
            Case EnumListid.Keywords : Titles = "Keywords|Keyword"
            Case EnumListid.Keywords1 : Titles = "1x Keywords|1x Keyword"
            Case EnumListid.Keywords2 : Titles = "2x Keywords|2x Keyword"
            Case EnumListid.Keywords3 : Titles = "3x Keywords|3x Keyword"
            Case EnumListid.Keywords4 : Titles = "4x Keywords|4x Keyword"
            Case EnumListid.Topics : Titles = "Topics|Topic"
            Case EnumListid.Verse : Titles = "Verses|Verse"
            Case EnumListid.Uniques : Titles = "Unique Words|Unique Word"
            Case EnumListid.Pairs : Titles = "Pairs|Pair"
            Case EnumListid.WordPhrase2 : Titles = "2-Word Phrases|2-Word Phrase"
            Case EnumListid.WordPhrase3 : Titles = "3-Word Phrases|3-Word Phrase"
            Case EnumListid.Phrases : Titles = "Phrases|Phrase"
            Case EnumListid.Alliterations : Titles = "Alliterations|Alliteration"
            Case EnumListid.BackToBacks : Titles = "Back-to-Backs|Back-to-Back"
            Case EnumListid.MyStuffItems : Titles = "My Stuff|My Stuff Item"
            Case EnumListid.WordsAlphaForward : Titles = "Words A-Z|Word A-Z"
            Case EnumListid.WordsAlphaReverse : Titles = "Words by Ending|Word by Ending"
            Case EnumListid.WordsPhrase : Titles = "Word Phrases|Word Phrase"
            Case EnumListid.Sections : Titles = "Sections|Section"
            Case EnumListid.ProperPeople : Titles = "People|Person"
            Case EnumListid.ProperPlaces : Titles = "Places|Place"
            Case EnumListid.Parentheticals : Titles = "Parentheticals|Parenthetical"
            Case EnumListid.Exclamations : Titles = "Exclamations|Exclamation"
            Case EnumListid.Questions : Titles = "Questions|Question"
            Case EnumListid.OldTestaments : Titles = "Old Testament References|Old Testament Reference"
            Case Else : Titles = "|"
        End Select
        Return Titles.Split("|"c)(If(Plural, 0, 1))
    End Function

    ''' <summary>A list type's image key in FrmBitmaps.Iml16x16: "Listid" and the type's name, e.g. "ListidProperPeople".</summary>
    Public Function ListidImageKey(Listid As EnumListid) As String
        Return "Listid" & Listid.ToString
    End Function

    ''' <summary>
    ''' Fills a checkbox list with the list types (Tag = the listid) and, unless CheckNone, checks
    ''' ListidChecked, or the first type when it is not there. The list is Initialized before the check,
    ''' so its ItemChecked handler fills the entries.
    ''' </summary>
    Public Sub ListidSellist(Lsv As ListViewEx, Listids As List(Of EnumListid), ListidChecked As EnumListid, CheckNone As Boolean)
        Lsv.Initialized = False
        Lsv.Items.Clear()
        Lsv.Columns.Clear()
        Lsv.SmallImageList = FrmBitmaps.Iml16x16
        Lsv.Columns.Add("")
        ModCommon.LsvColWidth(Lsv, 0, True)
        For Each Listid As EnumListid In Listids
            Lsv.Items.Add(ListidTitle(Listid, True), ListidImageKey(Listid)).Tag = CInt(Listid)
        Next
        Lsv.Initialized = True
        If CheckNone OrElse Lsv.Items.Count = 0 Then Exit Sub
        Lsv.Items(Math.Max(Listids.IndexOf(ListidChecked), 0)).Checked = True
    End Sub
#End Region

#Region "SECTION LIST ENTRIES"
    ''' <summary>
    ''' The columns of the entries list: the entry and its occurrence count. Columnx is the layout:
    ''' the words-by-ending index aligns its words right so their endings line up; all others are
    ''' left.
    ''' </summary>
    Public Sub ListidIndexCols(Lsv As ListViewEx, Columnx As Integer)
        Lsv.Columns.Clear()
        ModCommon.LsvColAdd(Lsv, "Entry", "", 0, If(Columnx = EnumListid.WordsAlphaReverse, HorizontalAlignment.Right, HorizontalAlignment.Left), "", True)
        ModCommon.LsvColAdd(Lsv, "Occurs", "", 36, HorizontalAlignment.Right, "", False)
        ModCommon.LsvColWidth(Lsv, "Entry", True)
    End Sub

    ''' <summary>
    ''' One row per entry, in the entries' order, with its occurrence count when it has one; the row's
    ''' Tag is the entry's index. Row Selectx is then selected (-1 none). Nothing adds no rows.
    ''' </summary>
    Public Sub ListidIndexData(Lsv As ListViewEx, Entrys() As StructEntry, Selectx As Integer)
        If Entrys Is Nothing Then Exit Sub
        Lsv.BeginUpdate()
        For Entryx As Integer = 0 To Entrys.GetUpperBound(0)
            Dim Lvi As ListViewItem = ModCommon.LsvItemAdd(Lsv, False, "")
            Lvi.SubItems("Entry").Text = Entrys(Entryx).Text
            Lvi.SubItems("Occurs").Text = If(Entrys(Entryx).Occurs > 0, Entrys(Entryx).Occurs.ToString, "")
            Lvi.Tag = Entryx.ToString
        Next
        Lsv.EndUpdate()
        If Selectx >= 0 AndAlso Selectx < Lsv.Items.Count Then Lsv.Items(Selectx).Selected = True
    End Sub
#End Region

#Region "SECTION CHAPTER ANALYSIS"
    ''' <summary>
    ''' The entries of the given lists in the range, one per text with all its places as Locations:
    ''' TextDisplay the text, DisplayRefs its verses ("1:3, 1:7"), DisplaySort the text (then first
    ''' verse), or with ChronoFlag the first verse; sorted by DisplaySort.
    ''' </summary>
    Public Function ChapterAnalysisGet(Range As StructRange, Listids() As EnumListid, ChronoFlag As Boolean) As List(Of StructEntry)
        Dim Results As New List(Of StructEntry)
        Dim Entrys() As StructEntry = ManlistDbread(Range, Listids, EnumSortOrder.Chrono, 0, 0, 0, "", False, False, True, False, False)
        If Entrys Is Nothing Then Return Results
        For Each Entry As StructEntry In Entrys
            Entry.TextDisplay = Entry.Text
            Entry.DisplayRefs = String.Join(", ", Entry.Locations.Select(Function(L) ListsRefShort(L.Refx, L.RefxTo)).Distinct)
            Entry.DisplaySort = Entry.Locations(0).Refx.ToString("00000")
            ' Fixed width, so a continuation row's "~01" never sorts it away from its entry.
            If Not ChronoFlag Then Entry.DisplaySort = Left(Entry.Text.ToUpper, 60).PadRight(60) & Entry.DisplaySort
            Results.Add(Entry)
        Next
        Return Results.OrderBy(Function(E) E.DisplaySort, StringComparer.Ordinal).ToList
    End Function

    ''' <summary>The sections that start in the range, in text order: each runs to its RefxTo, shown as "1:1-9".</summary>
    Public Function ListsFindSections(Range As StructRange) As List(Of StructEntry)
        Dim Results As New List(Of StructEntry)
        Dim Entrys() As StructEntry = ManlistDbread(Range, {EnumListid.Sections}, EnumSortOrder.Chrono, 0, 0, 0, "", False, False, False, False, False)
        If Entrys Is Nothing Then Return Results
        For Each Entry As StructEntry In Entrys
            Dim Refx As Integer = Entry.Locations(0).Refx
            Dim RefxTo As Integer = Entry.Locations(0).RefxTo
            Entry.Listid = EnumListid.Sections
            Entry.TextDisplay = Entry.Text
            Entry.DisplayRefs = ListsRefShort(Refx, RefxTo)
            Entry.DisplaySort = Refx.ToString("00000")
            Results.Add(Entry)
        Next
        Return Results
    End Function

    ''' <summary>A verse's reference without its book, "1:3", or a span "1:3-5" / "1:9-2:2".</summary>
    Private Function ListsRefShort(Refx As Integer, RefxTo As Integer) As String
        Return TextData.Verses(Refx).ChapterKey & ":" & RefxFormat(Refx, RefxTo, EnumRefStyle.VerseNbr)
    End Function
#End Region

End Module
