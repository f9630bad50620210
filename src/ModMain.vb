' Holds the program's local settings table and the flashcard deck support, plus tool images and
' small game types. SettingsLocalInit fills row 0 of the shared SettingsLocal array with a type
' and a default per enum column. A deck lives in a SQLite file under PathStudyPro with a one-row
' Info table and a Data table holding one row per card. DecksCardsFileCreate must run first: it
' builds both tables and writes every card with Init set. Later reads and writes go through the
' same file and can rewrite one card by index, and DecksCardsInfoCalc recounts the Info tallies
' from the cards. DecksCardsShow turns one card into highlight ranges and renders them into a
' PictureBoxHilite, and DecksCardsItemsPop supplies the entries a deck is built from.
Imports System.Data.SQLite
Imports System.IO
Imports StudyPro.ModCommon

Module ModMain

#Region "SECTION VERSION CHECK & WHAT'S NEW =========================================================================="
#End Region               ' SECTION VERSION CHECK & WHAT'S NEW ===================================================================

#Region "SECTION CONTENT MODULES INVOCATION ================================================================================"
#End Region               ' SECTION CONTENT MODULES INVOCATION ===================================================================

#Region "SECTION ACCELERATOR KEYS =================================================================================="
#End Region               ' SECTION ACCELERATOR KEYS ===================================================================

#Region "SECTION SUBS SETTINGS ======================================================================================"
#Region "SECTION FUNCTIONS SETTINGS LOCAL ============================================================================="
    ''' <summary>
    ''' Each member is a column index into SettingsLocal, and the number of members sets the array's
    ''' width, so a new member widens the array but still needs a SettingsField call in
    ''' SettingsLocalInit.
    ''' </summary>
    Public Enum EnumSettingsLocal
        VersionCheckFlag
        ScriptureTextX
        AnalysisTextX
        SqTextX
        SqShowAnswerFlag
        CommentaryTextX
        QuoteTextX
        CardsTimerSeconds
        CardsHideRef
        CardsHideAnswer
        CardsQuoteBee
        CardsShowPrompt
        GamesTimerMinutes
        GamesSpeed
    End Enum

    Public PathStudyPro As String
    ''' <summary>
    ''' The array has a single row, 0, and one column per EnumSettingsLocal member, because GetNames
    ''' length minus one is the upper bound. For example, the 14 members give columns 0 to 13.
    ''' </summary>
    Public SettingsLocal(0, [Enum].GetNames(GetType(EnumSettingsLocal)).Length - 1) As ModSettingsFile.StructSettings
    Public SettingsLocalFile As String

    ''' <summary>
    ''' Sets the type and default of each local setting in row 0 and fixes the path of the settings
    ''' file. ScriptureTextX gets no default here.
    ''' </summary>
    Public Sub SettingsLocalInit()
        'PURPOSE: Initialize user settingss structure MOST DEFAULT VALUES ZEROED

        SettingsLocalFile = PathAppDataSettings & "\" & ProgInfo.Id.ToString & ExtWithDot(EnumExt.txt)

        ' Each call writes a type and default into row 0 at the column named by the enum member.
        ' Booleans take True or False, and the integer text-position fields all start at 0.
        ModSettingsFile.SettingsField(0, SettingsLocal, EnumSettingsLocal.VersionCheckFlag,
                                          ModSettingsFile.EnumSettingsType.Bool, True)
        ModSettingsFile.SettingsField(0, SettingsLocal, EnumSettingsLocal.AnalysisTextX,
                                          ModSettingsFile.EnumSettingsType.Int, 0)
        ModSettingsFile.SettingsField(0, SettingsLocal, EnumSettingsLocal.SqTextX,
                                          ModSettingsFile.EnumSettingsType.Int, 0)
        ModSettingsFile.SettingsField(0, SettingsLocal, EnumSettingsLocal.SqShowAnswerFlag,
                                          ModSettingsFile.EnumSettingsType.Bool, True)
        ModSettingsFile.SettingsField(0, SettingsLocal, EnumSettingsLocal.CommentaryTextX,
                                          ModSettingsFile.EnumSettingsType.Int, 0)
        ModSettingsFile.SettingsField(0, SettingsLocal, EnumSettingsLocal.QuoteTextX,
                                          ModSettingsFile.EnumSettingsType.Int, 0)
        ' Only the default timer changes with Orgcodex: 3 seconds for SYSAFEN and 30 for any
        ' other value.
        Select Case ModInfo.Orgcodex
            Case EnumOrgcodex.SYSAFEN
                ModSettingsFile.SettingsField(0, SettingsLocal, EnumSettingsLocal.CardsTimerSeconds,
                                  ModSettingsFile.EnumSettingsType.Int, 3)
            Case Else
                ModSettingsFile.SettingsField(0, SettingsLocal, EnumSettingsLocal.CardsTimerSeconds,
                                  ModSettingsFile.EnumSettingsType.Int, 30)
        End Select

        ModSettingsFile.SettingsField(0, SettingsLocal, EnumSettingsLocal.CardsHideRef,
                                          ModSettingsFile.EnumSettingsType.Bool, False)
        ModSettingsFile.SettingsField(0, SettingsLocal, EnumSettingsLocal.CardsHideAnswer,
                                          ModSettingsFile.EnumSettingsType.Bool, False)

        ModSettingsFile.SettingsField(0, SettingsLocal, EnumSettingsLocal.CardsQuoteBee,
                                          ModSettingsFile.EnumSettingsType.Bool, False)
        ModSettingsFile.SettingsField(0, SettingsLocal, EnumSettingsLocal.CardsShowPrompt,
                                          ModSettingsFile.EnumSettingsType.Bool, False)

        ModSettingsFile.SettingsField(0, SettingsLocal, EnumSettingsLocal.GamesTimerMinutes,
                                          ModSettingsFile.EnumSettingsType.Int, 5)
        ModSettingsFile.SettingsField(0, SettingsLocal, EnumSettingsLocal.GamesSpeed,
                                          ModSettingsFile.EnumSettingsType.Int, 2)

    End Sub
#End Region              ' SECTION FUNCTIONS SETTINGS LOCAL ======================================================================

#Region "SECTION FUNCTIONS CONTENT MODULES INVOCATION Wrappers ============================================================"
#End Region              ' SECTION FUNCTIONS CONTENT MODULES INVOCATION Wrappers ================================================

#Region "SECTION FUNCTIONS THEMES APPLY Wrappers =================================================================="
#End Region               ' SECTION FUNCTIONS THEMES APPLY Wrappers =================================================================

#End Region               ' SECTION SUBS SETTINGS ===============================================================================

#Region "SECTION FUNCTIONS SETTINGS GLOBAL ==========================================================================="
#End Region               ' SECTION FUNCTIONS SETTINGS GLOBAL ===================================================================

#Region "SECTION FUNCTION FOLDERS ================================================================================"
#End Region               ' SECTION FUNCTIONS FOLDERS ===================================================================

#Region "SECTION FUNCTIONS Splash Updates ============================================================================="
#End Region               ' SECTION FUNCTIONS Splash Updates ===================================================================

#Region "SECTION FUNCTIONS MISC ======================================================================================"
#Region "SECTION FUNCTIONS MISC Decks Cards"
    ''' <summary>
    ''' Dot-prefixed extension string for deck files.
    ''' </summary>
    Public Const ExtensionCards As String = ".cardsdb"

    ''' <summary>
    ''' Review sets the range's ReviewFlag and the review argument of RangeRefxIn in DecksCardsShow.
    ''' ALL lets quiz mode highlight keyword occurrences whose Keyword value is above 1 and within
    ''' KeywordOccursHiliteLimit.
    ''' </summary>
    Public Enum EnumTwice
        Review
        Only
        ALL
    End Enum

    ''' <summary>
    ''' List highlights every location of a card, while Quiz narrows the keyword highlights and, for
    ''' the lists not handled by their own case, reads every entry in the card's verse.
    ''' </summary>
    Public Enum EnumDecksCardsMode
        List
        Quiz
    End Enum

    ''' <summary>
    ''' Stored as an integer in the DataStatus column. DecksCardsInfoCalc counts the three
    ''' non-Pending values, so Pending cards add to no tally.
    ''' </summary>
    Public Enum EnumDecksCardsStatus
        Pending
        Missed
        DoneRight
        DoneWrong
    End Enum

    ''' <summary>
    ''' Each field matches the Info table column of the same name with the Info prefix. A non-empty
    ''' Chapters string takes precedence over the ChapterxLow/ChapterxHigh pair when DecksCardsShow
    ''' builds the range.
    ''' </summary>
    Public Structure StructDecksCardsInfo
        Public Listid As ModSt.EnumListid
        Public Chapters As String
        Public ChapterxLow As Integer
        Public ChapterxHigh As Integer
        Public Twice As EnumTwice
        Public Max As Integer
        Public BookmarkedCount As Integer
        Public DoneRightCount As Integer
        Public DoneWrongCount As Integer
        Public MissedCount As Integer
    End Structure

    ''' <summary>
    ''' Each field matches a Data column. Locations is stored as two tilde-joined strings of Refx
    ''' and Wpos values, and Wlen is not stored but rebuilt on read from the word count of Text.
    ''' </summary>
    Public Structure StructDecksCardsData
        Public Key As Integer
        Public Text As String
        Public Locations() As ModSt.StructLocation
        Public WordxKey As Integer
        Public Occurs As Integer
        Public Bookmark As Boolean
        Public Status As EnumDecksCardsStatus
    End Structure

    ''' <summary>
    ''' Builds a range from the deck info and a keyword-style highlight mode, then fills the paired
    ''' arrays ModCardsHiliteMode.Refxs and Hilites according to Listid. It then renders them
    ''' through HiliteVerse and hands the rich text to the picture box. The Listid parameter chooses
    ''' the branch, not FlashcardsInfo.Listid.
    ''' </summary>
    Public Sub DecksCardsShow(FlashcardsInfo As StructDecksCardsInfo, PictureBoxHiliteIn As PictureBoxHilite, Fontx As Integer, Fontsize As Single, FlashcardsMode As EnumDecksCardsMode, Listid As ModSt.EnumListid, CardData As StructDecksCardsData, ShowPrompt As Boolean)
        'PURPOSE: Generate text and hilite the card text, and display it

        ' Range
        Dim Range As New ModSt.StructRange
        ' source chapters either picklist-chml or customer-verseids
        If FlashcardsInfo.Chapters <> "" Then
            ' A non-empty Chapters string gives a chapter-list range. Otherwise the range runs
            ' from the first ref of chapter ChapterxLow to the last ref of chapter ChapterxHigh,
            ' so ChapterxLow 2 and ChapterxHigh 4 span chapter 2's RefxLow through chapter 4's
            ' RefxHigh.
            Range.Type = ModSt.EnumRangeType.Chapters
            Range.Chapters = FlashcardsInfo.Chapters
        Else
            Range.Type = ModSt.EnumRangeType.Custom
            Range.CustomRefxLow = ModSt.TextData.Chapters(FlashcardsInfo.ChapterxLow).RefxLow
            Range.CustomRefxHigh = ModSt.TextData.Chapters(FlashcardsInfo.ChapterxHigh).RefxHigh
        End If
        ' True only for EnumTwice.Review. The same comparison is passed to RangeRefxIn in the
        ' keyword quiz branch.
        Range.ReviewFlag = FlashcardsInfo.Twice = EnumTwice.Review

        Dim ModCardsHiliteMode As New ModSt.StructHiliteMode
        ' create temp mode variable as we need to make a change then put it back
        ModCardsHiliteMode.Mode = ModRtz.EnumHiliteMode.Keywords
        ModCardsHiliteMode.Style = ModRtz.EnumHiliteStyle.KeywordsColors
        ModCardsHiliteMode.RefStyle = ModSt.EnumRefStyle.Full
        ModCardsHiliteMode.RefUnderline = True
        ModCardsHiliteMode.RefSkipLine = True
        ModCardsHiliteMode.ColorFlag = True
        ' Only PeoplePlaces and HtagLists follow the global settings table. Every other mode field
        ' is fixed here, so cards render the same way whatever the user's main highlight mode is.
        ModCardsHiliteMode.PeoplePlacesFlag = ModSettings.SettingsGlobal(0, ModSettings.EnumSettingsGlobal.PeoplePlaces).Bool  ' global settings
        ModCardsHiliteMode.HtagListsFlag = ModSettings.SettingsGlobal(0, ModSettings.EnumSettingsGlobal.HtagLists).Bool  ' global settings
        ModCardsHiliteMode.HtagVersesFlag = True

        ' Stays Nothing until a branch sizes it. In the Uniques/Pairs branch it remains Nothing
        ' when ManlistDbread returns Nothing.
        Dim Hilites() As ModSt.StructHilite = Nothing

        ' hilite refx so archive doesnt jump away based on first refx
        Dim ModCardsHiliteRefs As New List(Of Integer)
        ' Collects every location's Refx in card order. The Verse and Phrases branches use the
        ' result directly as Refxs.
        For Each EntryLocation In CardData.Locations
            ModCardsHiliteRefs.Add(EntryLocation.Refx)
        Next
        Dim CardRefxs() As Integer = ModCardsHiliteRefs.ToArray

        Select Case Listid
            ' A verse card passes all its refxs to the mode but makes a single hilite that sets
            ' only Refx, at the first location. No style, Wpos or Wlen is set on that hilite.
            Case ModSt.EnumListid.Verse
                ' first refx as results may span several chapters
                ModCardsHiliteMode.Refxs = CardRefxs
                ReDim Hilites(0)
                With Hilites(0)
                    .Location.Refx = CardRefxs(0)
                End With
            Case ModSt.EnumListid.Keywords1,
                     ModSt.EnumListid.Keywords2,
                     ModSt.EnumListid.Keywords3,
                     ModSt.EnumListid.Keywords4,
                     ModSt.EnumListid.Keywords
                ' Loops over the word's total occurrence count from TextData, which can exceed the
                ' card's stored locations. The bound test skips occurrence numbers past the last
                ' location, and the Refx > 0 test skips empty slots.
                Dim Occurs As Integer = ModSt.TextData.Wordxs(CardData.WordxKey).Occurs
                Dim HiliteCount As Integer = 0
                For OccursIx As Integer = 1 To Occurs
                    If OccursIx - 1 <= CardData.Locations.GetUpperBound(0) Then
                        If CardData.Locations(OccursIx - 1).Refx > 0 Then
                            Dim LocalHiliteFlag As Boolean = False
                            ' In List mode every valid occurrence is highlighted. In Quiz mode
                            ' Select Case True takes the first matching case: Keyword 1 always
                            ' highlights; Keyword 2 through KeywordOccursHiliteLimit highlights
                            ' only when Twice is ALL; otherwise Keyword above 1 highlights only if
                            ' the refx falls inside Range. For example, Keyword 3 with Twice
                            ' Review fails the second case and is then tested against the range.
                            Select Case FlashcardsMode
                                Case EnumDecksCardsMode.List
                                    LocalHiliteFlag = True
                                Case EnumDecksCardsMode.Quiz
                                    Dim LocalRefx As Integer = CardData.Locations(OccursIx - 1).Refx
                                    Dim ChapterKey As Integer = ModSt.TextData.Verses(LocalRefx).ChapterKey
                                    Select Case True
                                        Case ModSt.TextData.Wordxs(CardData.WordxKey).Keyword = 1
                                            LocalHiliteFlag = True   ' chapter 1
                                        Case (ModSt.TextData.Wordxs(CardData.WordxKey).Keyword > 1) And (ModSt.TextData.Wordxs(CardData.WordxKey).Keyword <= ModSt.KeywordOccursHiliteLimit) AndAlso (FlashcardsInfo.Twice = EnumTwice.ALL)
                                            LocalHiliteFlag = True   ' chapter 1
                                        Case (ModSt.TextData.Wordxs(CardData.WordxKey).Keyword > 1) And ModSt.RangeRefxIn(Range, LocalRefx, FlashcardsInfo.Twice = EnumTwice.Review, False)
                                            LocalHiliteFlag = True ' chapter 2+
                                    End Select
                            End Select
                            If LocalHiliteFlag Then
                                ' Both arrays grow by one slot per highlighted occurrence, so
                                ' Refxs(i) and Hilites(i) always describe the same location.
                                ' HiliteCount ends as the number of occurrences shown, and each
                                ' hilite covers one word at the stored Wpos.
                                ReDim Preserve ModCardsHiliteMode.Refxs(HiliteCount)
                                ModCardsHiliteMode.Refxs(HiliteCount) = CardData.Locations(OccursIx - 1).Refx
                                ReDim Preserve Hilites(HiliteCount)
                                With Hilites(HiliteCount)
                                    .Location.Refx = ModCardsHiliteMode.Refxs(HiliteCount)
                                    .Style = ModRtz.EnumHiliteStyle.KeywordsRoundInverse
                                    .Location.Wpos = CardData.Locations(OccursIx - 1).Wpos
                                    .Location.Wlen = 1
                                    .Word = CardData.Text
                                End With
                                HiliteCount += 1
                            End If
                        End If
                    End If
                Next
            ' Phrases give one square hilite per stored location, copying the whole location
            ' including Wlen, with Refxs and Hilites index-aligned. A card with no locations
            ' yields empty arrays, since ReDim to -1 creates zero elements.
            Case ModSt.EnumListid.Phrases
                ' we create refxs array based on phrase card just for first hilite refx to keep Archive in its current chapter
                ' we create words array for hilites
                ModCardsHiliteMode.Refxs = CardRefxs
                ReDim Hilites(CardData.Locations.Length - 1)
                For IxHilites As Integer = 0 To CardData.Locations.Length - 1
                    ModCardsHiliteMode.Refxs(IxHilites) = CardData.Locations(IxHilites).Refx
                    With Hilites(IxHilites)
                        .Style = ModRtz.EnumHiliteStyle.KeywordsSquareInverse
                        .Location = CardData.Locations(IxHilites)
                    End With
                Next
            Case ModSt.EnumListid.Uniques,
                     ModSt.EnumListid.Pairs
                ' we create refxs array based on phrase card just for first hilite refx to keep Archive in its current chapter
                ' we create word array for hilites
                Dim EntryText = CardData.Text
                ' Uniques and Pairs query the list over the deck's range, filtered by the card
                ' text. Each returned entry contributes its first location as one round hilite, so
                ' every place the text occurs in the range is shown.
                Dim Entrys() = ModSt.ManlistDbread(Range, {Listid}, EnumSortOrder.Chrono, 0, 0, 0, EntryText, False, False, False, False, False)
                If Entrys IsNot Nothing Then
                    ModCardsHiliteMode.Refxs = New Integer(Entrys.GetUpperBound(0)) {}
                    ReDim Hilites(Entrys.GetUpperBound(0))
                    For EntryIx = 0 To Entrys.GetUpperBound(0)
                        ModCardsHiliteMode.Refxs(EntryIx) = Entrys(EntryIx).Locations(0).Refx
                        With Hilites(EntryIx)
                            .Style = ModRtz.EnumHiliteStyle.KeywordsRoundInverse
                            .Location = Entrys(EntryIx).Locations(0)
                        End With
                    Next
                End If
            ' Two- and three-word phrases highlight only the first stored location. Refxs comes
            ' from RefxsInit on that location's refx.
            Case ModSt.EnumListid.WordPhrase2,
                     ModSt.EnumListid.WordPhrase3
                ' create refx so archive doesnt jump away based on first refx
                ModCardsHiliteMode.Refxs = ModSt.RefxsInit(CardData.Locations(0).Refx, 0)
                ReDim Hilites(0)
                With Hilites(0)
                    .Style = ModRtz.EnumHiliteStyle.KeywordsSquareInverse
                    .Location = CardData.Locations(0)
                End With
            ' A parenthetical highlights its first location as a square. When that verse holds no
            ' closing parenthesis, the code below shades following verses until one does.
            Case ModSt.EnumListid.Parentheticals
                ' first refx as results may span several chapters
                ModCardsHiliteMode.Refxs = ModSt.RefxsInit(CardData.Locations(0).Refx, 0)
                ReDim Hilites(0)
                With Hilites(0)
                    .Style = ModRtz.EnumHiliteStyle.KeywordsSquareInverse
                    .Location = CardData.Locations(0)
                End With
                ' check if parenthical spans over a verse
                If ModSt.TextData.Verses(CardData.Locations(0).Refx).Text.IndexOf(")") = -1 Then
                    ' yes add additional refxs
                    Dim Refx As Integer
                    Dim HiliteOccurs As Integer = 0
                    Refx = CardData.Locations(0).Refx
                    ' Steps forward one verse per pass, appending a shaded hilite that starts at
                    ' word 1. A verse without ')' is shaded whole, with Wlen equal to its spaces
                    ' plus one, so "a b c" gives 3. The first verse containing ')' gets its Wlen
                    ' from PosiToWposFromRefx at the character just after it (')' at index 10
                    ' passes 11) and ends the loop. The loop stops only when such a verse is
                    ' reached.
                    Do
                        Refx += 1
                        HiliteOccurs += 1
                        ReDim Preserve ModCardsHiliteMode.Refxs(HiliteOccurs)
                        ModCardsHiliteMode.Refxs(HiliteOccurs) = Refx
                        ReDim Preserve Hilites(HiliteOccurs)
                        With Hilites(HiliteOccurs)
                            .Style = ModRtz.EnumHiliteStyle.ShadeBlackWithWhiteSquare
                            .Location.Refx = Refx
                            .Location.Wpos = 1
                            Dim Spos As Integer = ModSt.TextData.Verses(Refx).Text.IndexOf(")")
                            If Spos >= 0 Then
                                .Location.Wlen = ModSt.PosiToWposFromRefx(Refx, Spos + 1)
                                Exit Do
                            Else
                                .Location.Wlen = IndexOfCount(ModSt.TextData.Verses(Refx).Text, " ") + 1
                            End If
                        End With
                    Loop
                End If
            ' Other lists highlight only the first location in List mode. In Quiz mode they read
            ' every entry of the same list whose range is the single verse of the first location,
            ' so all items in that verse are highlighted, each from its own first location.
            Case Else
                Select Case FlashcardsMode
                    Case EnumDecksCardsMode.List
                        ' create refx so archive doesnt jump away based on first refx
                        ModCardsHiliteMode.Refxs = ModSt.RefxsInit(CardData.Locations(0).Refx, 0)
                        ReDim Hilites(0)
                        With Hilites(0)
                            .Style = ModRtz.EnumHiliteStyle.KeywordsSquareInverse
                            .Location = CardData.Locations(0)
                        End With
                    Case EnumDecksCardsMode.Quiz
                        Dim ScratchRangePrep As New ModSt.StructRange
                        ScratchRangePrep.Type = ModSt.EnumRangeType.Custom
                        ScratchRangePrep.CustomRefxLow = CardData.Locations(0).Refx ' Should keep chapter match based on first refx
                        ScratchRangePrep.CustomRefxHigh = CardData.Locations(0).Refx
                        Dim Entrys() = ModSt.ManlistDbread(ScratchRangePrep, {Listid}, EnumSortOrder.Chrono, 0, 0, 0, "", False, False, False, False, False)
                        ModCardsHiliteMode.Refxs = New Integer(Entrys.GetUpperBound(0)) {}
                        ReDim Hilites(Entrys.GetUpperBound(0))
                        For EntryIx = 0 To Entrys.GetUpperBound(0)
                            ModCardsHiliteMode.Refxs(EntryIx) = Entrys(EntryIx).Locations(0).Refx
                            With Hilites(EntryIx)
                                .Style = ModRtz.EnumHiliteStyle.KeywordsSquareInverse
                                .Location = Entrys(EntryIx).Locations(0)
                            End With
                        Next
                End Select
        End Select

        'GET NEW RICHTEXT CONTENTS
        Dim FlashcardsText As String
        ' The mode and hilites built above are turned into rich text using the caller's font and
        ' prompt choice. The text is then passed to the control, which displays it.
        FlashcardsText = ModSt.HiliteVerse(ModCardsHiliteMode, Hilites, True, Nothing, Fontx, Fontsize, ShowPrompt)
        PictureBoxHiliteIn.Hilite(FlashcardsText, True, "")
    End Sub

    ''' <summary>
    ''' Creates the database file, adds the Info and Data tables, then writes the info row and every
    ''' card. The file name is joined to PathStudyPro here and in every other deck read and write,
    ''' so callers pass a name relative to that folder.
    ''' </summary>
    Public Sub DecksCardsFileCreate(File As String, FlashcardsInfo As StructDecksCardsInfo, FlashcardsDatas() As StructDecksCardsData)
        'PURPOSE: CREATE CARDSDB FILE AND CREATE FLDS FROM ARRRAYS

        SQLiteCreate(ModSt.FileDriver("", False), PathStudyPro & "\" & File, EnumExt.cardsdb, "")

        'Create Needed table SQL datamodels
        Dim SqlCmds As New List(Of String)

        'create info table
        SqlCmds.Add("CREATE TABLE Info (InfoListid INTEGER, InfoDescrip TEXT, InfoChapters TEXT NULL, InfoChapterxLow INTEGER, InfoChapterxHigh INTEGER, InfoTwice INTEGER, InfoMax INTEGER, InfoBookmarkedCount INTEGER, InfoDoneRightCount INTEGER, InfoDoneWrongCount INTEGER, InfoMissedCount INTEGER )")
        'create Data table
        SqlCmds.Add("CREATE TABLE Data (DataKey INTEGER, DataText TEXT NULL, DataRefxs TEXT NULL, DataWposs TEXT NULL, DataWordxKey INTEGER, DataOccurs INTEGER, DataBookmark INTEGER, DataStatus INTEGER )")

        'Executes all the collected stuff TableCreate for now
        SQLiteCmd(PathStudyPro & "\" & File, SqlCmds)

        'Write Info and Data to Sqlite 
        DecksCardsFileInfoWrite(File, FlashcardsInfo, Init:=True)
        ' An index of -1 writes every card. Init is passed through to SQLiteParm, as it is for the
        ' info write.
        DecksCardsFileDataWrite(File, FlashcardsDatas, -1, Init:=True)

    End Sub

    ''' <summary>
    ''' Returns the cards ordered by DataKey, or Nothing when the Data table has no rows. Because
    ''' only Refx and Wpos are stored, every location's Wlen is set to the word count of the card
    ''' text. For example, text "in the beginning" with refxs "5~9" and wposs "3~1" gives locations
    ''' (5,3,3) and (9,1,3).
    ''' </summary>
    Public Function DecksCardsFileDataRead(File As String) As StructDecksCardsData()

        'PURPOSE: Read the data table from the sqlitedb file

        Dim DataCards As StructDecksCardsData() = Nothing
        UpdateCursor(True, Cursors.WaitCursor)

        'Set SqlDr Parameters
        Dim SqConn As SQLiteConnection = SQLiteConn(PathStudyPro & "\" & File)
        Dim Count As Integer = -1

        'Datareader Populate
        Dim SqDr As SQLiteDataReader = SQLiteDr(SqConn, "SELECT * FROM Data ORDER BY DataKey", Count)
        ' Starts at 0 as an unassigned Integer and advances once per row read.
        Dim CardsDataIx As Integer
        If SqDr.HasRows Then
            ' The array is sized from Count, so Count must hold the row total reported by SQLiteDr
            ' for each row to have a slot.
            ReDim Preserve DataCards(Count - 1)
            Do While SqDr.Read
                With DataCards(CardsDataIx)
                    .Key = CInt(SqlGetValueInt(SqDr, "DataKey"))
                    .Text = SqlGetValueStr(SqDr, "DataText")
                    .WordxKey = CInt(SqlGetValueInt(SqDr, "DataWordxKey"))
                    .Occurs = CInt(SqlGetValueInt(SqDr, "DataOccurs"))

                    ' translate refxs and wposs from tilda-delimited string of integers to list of structlcoation
                    Dim DataRefxs As String = SqlGetValueStr(SqDr, "DataRefxs")
                    ' Splitting an empty string gives one empty element, and Integer.Parse throws
                    ' on it. Every stored card therefore needs at least one location, and both
                    ' strings need the same number of values.
                    Dim RefxStrings() As String = DataRefxs.Split("~"c)
                    Dim Refxs() As Integer = Array.ConvertAll(Of String, Integer)(RefxStrings, Function(Str As String) Integer.Parse(Str))
                    Dim DataWposs As String = SqlGetValueStr(SqDr, "DataWposs")
                    Dim WposStrings() As String = DataWposs.Split("~"c)
                    Dim Wposs() As Integer = Array.ConvertAll(Of String, Integer)(WposStrings, Function(Str As String) Integer.Parse(Str))
                    Dim CardWlen As Integer = StringWordCount(.Text)
                    ReDim .Locations(Refxs.Length - 1)
                    For LocationsIx As Integer = 0 To .Locations.Length - 1
                        With .Locations(LocationsIx)
                            .Refx = Refxs(LocationsIx)
                            .Wpos = Wposs(LocationsIx)
                            .Wlen = CardWlen
                        End With
                    Next
                    ' The Boolean Bookmark is written to an INTEGER column, so any nonzero value
                    ' reads back as True.
                    .Bookmark = SqlGetValueInt(SqDr, "DataBookmark") <> 0
                    .Status = CType(SqlGetValueInt(SqDr, "DataStatus"), EnumDecksCardsStatus)
                End With

                CardsDataIx += 1
            Loop
        End If
        SqDr.Close()
        SqDr.Dispose()
        SqConn.Close()
        SqConn.Dispose()
        UpdateCursor(True, Cursors.Default)
        Return DataCards
    End Function

    Public Sub DecksCardsFileDataWrite(File As String, Datas As StructDecksCardsData(), Ix As Integer, Optional Init As Boolean = False)
        'PURPOSE: Write data table to Sqlitedb file
        UpdateCursor(True, Cursors.WaitCursor)

        Dim SqConn As SQLiteConnection = SQLiteConn(PathStudyPro & "\" & File)
        SQLiteCmdBegin(SqConn)

        'Create Parameters 
        Dim SqCmd As SQLiteCommand = SQLiteParm(SqConn, "Data",
                                                {"DataKey", "DataText", "DataRefxs", "DataWposs",
                                                 "DataWordxKey", "DataOccurs", "DataBookmark", "DataStatus"},
                                                "DataKey=@DataKey",
                                                Init)
        'populate params, write to DB
        Dim Ix1 As Integer
        Dim Ix2 As Integer
        If Ix = -1 Then
            Ix1 = 0
            Ix2 = Datas.Length - 1
        Else
            Ix1 = Ix
            Ix2 = Ix
        End If
        For CardsDataIx As Integer = Ix1 To Ix2
            Dim CardsDataRefxs As New List(Of Integer)
            Dim CardsDataWposs As New List(Of Integer)
            ' Splits the locations into parallel refx and wpos lists. Wlen is dropped because
            ' reading rebuilds it from the text.
            For Each Location In Datas(CardsDataIx).Locations
                CardsDataRefxs.Add(Location.Refx)
                CardsDataWposs.Add(Location.Wpos)
            Next
            With SqCmd
                .Parameters("@DataKey").Value = Datas(CardsDataIx).Key
                .Parameters("@DataText").Value = Datas(CardsDataIx).Text
                ' tilda-delimited string of integers
                .Parameters("@DataRefxs").Value = Join(Array.ConvertAll(Of Integer, String)(CardsDataRefxs.ToArray(), Function(Z As Integer) Z.ToString), "~")
                .Parameters("@DataWposs").Value = Join(Array.ConvertAll(Of Integer, String)(CardsDataWposs.ToArray(), Function(Z As Integer) Z.ToString), "~")
                .Parameters("@DataWordxKey").Value = Datas(CardsDataIx).WordxKey
                .Parameters("@DataOccurs").Value = Datas(CardsDataIx).Occurs
                .Parameters("@DataBookmark").Value = Datas(CardsDataIx).Bookmark
                .Parameters("@DataStatus").Value = Datas(CardsDataIx).Status
                .ExecuteNonQuery()
            End With
        Next
        SQLiteCmdCommit(SqConn)
        SqCmd.Dispose()
        SqConn.Close()
        SqConn.Dispose()
        UpdateCursor(True, Cursors.Default)
    End Sub

    ''' <summary>
    ''' Reads only the first row of the Info table, the single row written when the file was
    ''' created. It assumes that row exists, since the result of Read is not checked before the
    ''' values are taken.
    ''' </summary>
    Public Function DecksCardsFileInfoRead(File As String) As StructDecksCardsInfo

        'PURPOSE: READ PICKLIST INFO TABLE FROM SQLITE FILE

        Dim Info As New StructDecksCardsInfo

        'get sqlite connection, get datareader obj
        Dim SqConn As SQLiteConnection = SQLiteConn(PathStudyPro & "/" & File)

        Dim SqlCmd As String = "SELECT * FROM Info"

        Dim SqDr As SQLiteDataReader = SQLiteDr(SqConn, SqlCmd, 0)

        'read values from table put in struct array
        SqDr.Read()
        Info.Listid = CType(SqlGetValueInt(SqDr, "InfoListid"), ModSt.EnumListid)
        Info.Chapters = SqlGetValueStr(SqDr, "InfoChapters")
        Info.ChapterxLow = CInt(SqlGetValueInt(SqDr, "InfoChapterxLow"))
        Info.ChapterxHigh = CInt(SqlGetValueInt(SqDr, "InfoChapterxHigh"))
        Info.Twice = CType(SqlGetValueInt(SqDr, "InfoTwice"), EnumTwice)
        Info.Max = CInt(SqlGetValueInt(SqDr, "InfoMax"))
        Info.BookmarkedCount = CInt(SqlGetValueInt(SqDr, "InfoBookmarkedCount"))
        Info.DoneRightCount = CInt(SqlGetValueInt(SqDr, "InfoDoneRightCount"))
        Info.DoneWrongCount = CInt(SqlGetValueInt(SqDr, "InfoDoneWrongCount"))
        Info.MissedCount = CInt(SqlGetValueInt(SqDr, "InfoMissedCount"))

        SqDr.Close()
        SqDr.Dispose()
        SqConn.Close()
        SqConn.Dispose()
        Return Info
    End Function

    ''' <summary>
    ''' Writes the single info row inside its own transaction. The clause passed to SQLiteParm is
    ''' empty because the table has no key column, and Init is passed through as it is for the data
    ''' write.
    ''' </summary>
    Public Sub DecksCardsFileInfoWrite(File As String, CardsInfo As StructDecksCardsInfo, Optional Init As Boolean = False)

        'PURPOSE: Write List and Info arrays to the SqliteDb file
        Dim SqConn As SQLiteConnection = SQLiteConn(PathStudyPro & "\" & File)
        SQLiteCmdBegin(SqConn)

        'Create Parameters 
        Dim SqCmd As SQLiteCommand = SQLiteParm(SqConn, "Info",
                                  {"InfoListid", "InfoChapters", "InfoChapterxLow", "InfoChapterxHigh", "InfoTwice",
                                   "InfoMax",
                                   "InfoBookmarkedCount", "InfoDoneRightCount", "InfoDoneWrongCount",
                                   "InfoMissedCount"
                                  }, "", Init)


        'populate Parameters and writeInfoListmod to DB
        With SqCmd
            .Parameters("@InfoListid").Value = CardsInfo.Listid
            ' A Nothing Chapters is written as an empty string, so the column holds text rather
            ' than NULL.
            .Parameters("@InfoChapters").Value = If(CardsInfo.Chapters, "")
            .Parameters("@InfoChapterxLow").Value = CardsInfo.ChapterxLow
            .Parameters("@InfoChapterxHigh").Value = CardsInfo.ChapterxHigh
            .Parameters("@InfoTwice").Value = CardsInfo.Twice
            .Parameters("@InfoMax").Value = CardsInfo.Max
            .Parameters("@InfoBookmarkedCount").Value = CardsInfo.BookmarkedCount
            .Parameters("@InfoDoneRightCount").Value = CardsInfo.DoneRightCount
            .Parameters("@InfoDoneWrongCount").Value = CardsInfo.DoneWrongCount
            .Parameters("@InfoMissedCount").Value = CardsInfo.MissedCount
            .ExecuteNonQuery()
        End With
        SQLiteCmdCommit(SqConn)
        SqCmd.Dispose()
        SqConn.Close()
        SqConn.Dispose()
    End Sub

    ''' <summary>
    ''' Zeroes the four tallies and recounts them from the cards. Bookmarks are counted separately
    ''' from status, so one card can add to two tallies, and Pending adds to none. The structure is
    ''' taken by value, so the caller must use the returned copy. For example, a bookmarked
    ''' DoneRight card, a Missed card and a Pending card give DoneRight 1, Missed 1, Bookmarked 1
    ''' and DoneWrong 0.
    ''' </summary>
    Public Function DecksCardsInfoCalc(CardsInfo As StructDecksCardsInfo, CardsDatas() As StructDecksCardsData) As StructDecksCardsInfo
        CardsInfo.BookmarkedCount = 0
        CardsInfo.DoneRightCount = 0
        CardsInfo.DoneWrongCount = 0
        CardsInfo.MissedCount = 0
        For Each CardData In CardsDatas
            Select Case CardData.Status
                Case EnumDecksCardsStatus.DoneRight
                    CardsInfo.DoneRightCount += 1
                Case EnumDecksCardsStatus.DoneWrong
                    CardsInfo.DoneWrongCount += 1
                Case EnumDecksCardsStatus.Missed
                    CardsInfo.MissedCount += 1
            End Select
            If CardData.Bookmark Then
                CardsInfo.BookmarkedCount += 1
            End If
        Next
        Return CardsInfo
    End Function

    ''' <summary>
    ''' Supplies the candidate entries for a new deck. Keyword lists use KeywordDbread with the
    ''' caller's occurrence limit, and other lists use ManlistDbread over the range.
    ''' </summary>
    Public Function DecksCardsItemsPop(Range As ModSt.StructRange, Listid As ModSt.EnumListid, TempKeywordOccursHiliteLimit As Integer) As ModSt.StructEntry()
        Dim Entrys() As ModSt.StructEntry = Nothing
        Select Case Listid
            Case ModSt.EnumListid.Keywords1,
                     ModSt.EnumListid.Keywords2,
                     ModSt.EnumListid.Keywords3,
                     ModSt.EnumListid.Keywords4,
                     ModSt.EnumListid.Keywords
                Entrys = ModSt.KeywordDbread(Range, Listid, TempKeywordOccursHiliteLimit, 0, False, EnumSortOrder.Chrono)
            ' The verse list ignores Range and makes one entry for every verse from index 1 to the
            ' last. Each entry has a single location at that refx, and its text is the full
            ' formatted reference.
            Case ModSt.EnumListid.Verse
                Dim EntrysList As New List(Of ModSt.StructEntry)
                For RefxSeek = 1 To ModSt.TextData.Verses.GetUpperBound(0)
                    Dim Entry As New ModSt.StructEntry
                    ReDim Entry.Locations(0)
                    Entry.Locations(0).Refx = RefxSeek
                    Entry.Text = ModSt.RefxFormat(RefxSeek, 0, ModSt.EnumRefStyle.Full)
                    EntrysList.Add(Entry)
                Next
                Entrys = EntrysList.ToArray
            Case Else
                ' manlist lists
                Entrys = ModSt.ManlistDbread(Range, {Listid}, EnumSortOrder.Chrono, 0, 0, 0, "", False, False, False, False, False)
        End Select
        Return Entrys
    End Function

#End Region  ' SECTION FUNCTIONS MISC Decks Cards

#Region "SECTION FUNCTIONS MISC Tool Image"
    ''' <summary>
    ''' Explicit values keep each member's number fixed if the list is reordered.
    ''' </summary>
    Public Enum EnumTool
        Scripture = 0
        Search = 1
        Lists = 2
        Decks = 3
        DecksListAll = 4
        DecksListMissed = 5
        DecksListBookmarked = 6
        DecksCards = 7
        Jump = 8
        AnalysisChapter = 9
        AnalysisVerse = 10
        Quote = 11
        Sq = 12
        Commentary = 13
        GamesKeywordtest = 14
        GamesChapterid = 15
        GamesCatchem = 16
        GamesCrush = 17
        GamesBounce = 18
    End Enum

    ''' <summary>
    ''' Chooses a fixed resource image from Arg alone, with no other input. DecksListAll,
    ''' DecksListMissed, DecksListBookmarked and DecksCards have no case, so they return Nothing.
    ''' </summary>
    Public Function ToolImage(Arg As EnumTool) As Image
        'purpose get menu item foreground style image dependent on themes

        Dim ReturnImage As Image = Nothing

        Select Case Arg
            Case EnumTool.Scripture
                ReturnImage = My.Resources.Scripture_16
            Case EnumTool.Search
                ReturnImage = My.Resources.Search_16
            Case EnumTool.Jump
                ReturnImage = My.Resources.Tool_Jump_16
            Case EnumTool.Lists
                ReturnImage = My.Resources.Tool_Lists_16
            Case EnumTool.AnalysisChapter
                ReturnImage = My.Resources.Tool_AnalysisChapter_16
            Case EnumTool.AnalysisVerse
                ReturnImage = My.Resources.Tool_AnalysisVerse_16
            Case EnumTool.Quote
                ReturnImage = My.Resources.Tool_Quote_16
            Case EnumTool.Sq
                ReturnImage = My.Resources.Tool_Sq_16
            Case EnumTool.Commentary
                ReturnImage = My.Resources.Tool_Commentary_16
            Case EnumTool.Decks
                ReturnImage = My.Resources.Tool_Decks_16
            Case EnumTool.GamesKeywordtest
                ReturnImage = My.Resources.Tool_Game_Keywordtest_16
            Case EnumTool.GamesChapterid
                ReturnImage = My.Resources.Tool_Game_Chapterid_16
            Case EnumTool.GamesCatchem
                ReturnImage = My.Resources.Tool_Game_Catchem_16
            Case EnumTool.GamesCrush
                ReturnImage = My.Resources.Tool_Game_Crush_16
            Case EnumTool.GamesBounce
                ReturnImage = My.Resources.Tool_Game_Bounce_16
        End Select

        Return ReturnImage
    End Function
#End Region

#End Region              ' SECTION FUNCTIONS MISC =======================================================================

#Region "SECTION GAMES PICKLIST =================================================================================="
    Public CardsShowing As Boolean
    Public Structure StructGamesCatchem
        Public Word As String
        Public Entryx As Integer
        Public Chapterx As Integer
        Public Occurs As Integer
        Public Refx As Integer
        Public Wpos As Integer
    End Structure
    Public Enum EnumGamesCrushOption
        VerseBeginning
        VerseChapterId
        OnceUsedChapterId
    End Enum
#End Region

End Module
