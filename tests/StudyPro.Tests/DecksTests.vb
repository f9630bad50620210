''' <summary>
''' The Decks screens on the sample text: a deck made in FrmDecksAdd and listed by FrmDecks, answered in
''' FrmDecksCards, its cards listed and changed in FrmDecksList, and reset; the cards and lists opened
''' through the main window's DecksOpen as the Decks menu item hands them on.
''' </summary>
Public Class DecksTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own new temp folder as PathStudyPro, so DeckFiles sees only the decks
    ''' that test made. xUnit calls Dispose after the test, which deletes the folder with its
    ''' contents.
    ''' </summary>
    Public Sub New()
        TestStart.Start()
        PathStudyPro = Path.Combine(Path.GetTempPath(), "StudyProDecks-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(PathStudyPro)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(PathStudyPro, True)
    End Sub

    ''' <summary>FrmDecksAdd with its list type, range and options set as the user sets them, then OK.</summary>
    Private Shared Sub DeckAdd(Listid As EnumListid, Chapters As String, Optional Setup As Action(Of FrmDecksAdd) = Nothing)
        Using Add As New FrmDecksAdd
            ' The dialog is shown before its controls are set, so their events run as they do for
            ' a user. The range is set first, then the list type is selected, then Setup runs,
            ' then OK is pressed.
            Add.Show()
            Add.Range1.dx = New StructRange With {.Type = EnumRangeType.Chapters, .Chapters = Chapters}
            ' Single requires exactly one row tagged with that list id, so a missing or repeated
            ' list type fails here instead of at OK.
            Add.LsvListid.Items.Cast(Of ListViewItem).Single(Function(Item) CType(Item.Tag, EnumListid) = Listid).Selected = True
            If Setup IsNot Nothing Then Setup(Add)
            Add.ButExOk.PerformClick()
            ' A DialogResult of OK shows the dialog accepted the input and wrote the deck before
            ' the Using disposes it.
            Assert.Equal(DialogResult.OK, Add.DialogResult)
        End Using
    End Sub

    Private Shared Function DeckFiles() As String()
        ' Only the file names are returned, sorted, so several per-letter decks compare in a fixed
        ' order.
        Return Directory.GetFiles(PathStudyPro, "*" & ExtensionCards).Select(Function(F) Path.GetFileName(F)).OrderBy(Function(F) F).ToArray
    End Function

    ''' <summary>The whole-text verse deck, opened through the main window as the Decks dialog hands it on.</summary>
    Private Shared Function DeckOpen(Mdi As FrmMdi, Tool As EnumTool) As String
        ' An empty chapters string gives the whole-text verse deck. DecksOpen receives the tool,
        ' the bare file name and the title text.
        DeckAdd(EnumListid.Verse, "")
        Dim File As String = DeckFiles.Single
        Mdi.Show()
        Mdi.DecksOpen(Tool, File, "Hb / Verses")
        Return File
    End Function

    <Fact>
    Public Sub AddWritesTheDeckAndTheDeckListShowsItsCounts()
        DeckAdd(EnumListid.Keywords2, "2,3", Sub(Add) Add.RadOptionsTwice1.Checked = True)
        Dim File As String = DeckFiles.Single
        ' The file name is the range description, "~", the target, "~", FileDriver("", False) and
        ' the cards extension. The chapters are stored as "2;3;", each followed by ";".
        Assert.Equal("Hb chapters 2-3~2x Keywords~" & FileDriver("", False) & ExtensionCards, File)
        Dim Info = DecksCardsFileInfoRead(File)
        Dim Datas = DecksCardsFileDataRead(File)
        Assert.Equal(EnumListid.Keywords2, Info.Listid)
        Assert.Equal(EnumTwice.Only, Info.Twice)
        Assert.Equal("2;3;", Info.Chapters)
        ' Info.Max equals the number of cards written.
        Assert.Equal(Datas.Length, Info.Max)
        ' Each card is a twice-used word of the range, every one of its places kept, all open.
        Assert.NotEmpty(Datas)
        ' Each card is a word used twice in the whole text, with both places kept. At least one
        ' place is in chapter 2 or 3, so a place outside the range still stays on the card. Every
        ' card starts Pending.
        Assert.All(Datas, Sub(Card)
                              Assert.Equal(2, TextData.Wordxs(Card.WordxKey).Occurs)
                              Assert.Equal(2, Card.Locations.Length)
                              Assert.Contains(Card.Locations, Function(L) TextData.Verses(L.Refx).ChapterKey = 2 Or TextData.Verses(L.Refx).ChapterKey = 3)
                              Assert.Equal(EnumDecksCardsStatus.Pending, Card.Status)
                          End Sub)

        Using Decks As New FrmDecks
            Decks.Show()
            ' FrmDecks opens with its only row selected. Before any answer, Max and Left both
            ' equal Info.Max while Done, Missed and Bookmarked are 0. PublicFile follows that row.
            Dim Row = Decks.LsvExFile.Items.Cast(Of ListViewItem).Single
            Assert.True(Row.Selected)
            Assert.Equal("Hb chapters 2-3", Row.SubItems("Range").Text)
            Assert.Equal("2x Keywords", Row.SubItems("Target").Text)
            Assert.Equal({Info.Max.ToString, "0", Info.Max.ToString, "0", "0"},
                         {"Max", "Done", "Left", "Missed", "Bookmarked"}.Select(Function(Col) Row.SubItems(Col).Text).ToArray)
            Assert.Equal(File, Decks.PublicFile)
        End Using
    End Sub

    <Fact>
    Public Sub AddWithAFilePerLetterWritesOnlyTheLettersThatHaveWords()
        ' With Alpha1, one deck is written per first letter, and only for letters that have words.
        ' " - " and the letter are inserted after the target in each file name.
        DeckAdd(EnumListid.Keywords1, "1", Sub(Add) Add.RadOptionsAlpha1.Checked = True)
        Dim Words = DecksCardsItemsPop(New StructRange With {.Type = EnumRangeType.Chapters, .Chapters = "1"}, EnumListid.Keywords1, KeywordOccursHiliteLimit).Select(Function(E) E.Text).ToList
        Dim Letters = Words.Select(Function(W) W.Substring(0, 1)).Distinct.OrderBy(Function(L) L).ToList
        ' Requiring 2 to 25 letters ensures the split produces several files without every letter
        ' being present.
        Assert.InRange(Letters.Count, 2, 25)
        Assert.Equal(Letters.Select(Function(L) "Hb chapter 1~1x Keywords - " & L & "~" & FileDriver("", False) & ExtensionCards).ToArray, DeckFiles)
        For Each Letter In Letters
            Dim Datas = DecksCardsFileDataRead(DeckFiles.Single(Function(F) F.Contains(" - " & Letter & "~")))
            ' Each letter's file must hold exactly that letter's words. Both sides are sorted, so
            ' file order is not tested.
            Assert.Equal(Words.Where(Function(W) W.StartsWith(Letter)).OrderBy(Function(W) W), Datas.Select(Function(D) D.Text).OrderBy(Function(W) W))
        Next
    End Sub

    <Fact>
    Public Sub CardsSaveEachAnswerAndClosingSavesTheSummary()
        Dim Mdi As New FrmMdi
        Dim File As String = DeckOpen(Mdi, EnumTool.DecksCards)
        Dim Cards = Mdi.MdiChildren.OfType(Of FrmDecksCards).Single
        ' The whole-text verse deck has 60 cards.
        Assert.Equal("60", Cards.LabTotal.Text)
        Cards.ButStopwatchStart.PerformClick()
        ' Start shows an open card: its reference, and its verse drawn below.
        Assert.Contains(Cards.LabEntry.Text, DecksCardsFileDataRead(File).Select(Function(D) D.Text))
        Assert.NotNull(Cards.PictureBoxHiliteText.PicText.Image)

        ' The Wrong click is written to the file at once: one card reads Missed before any close.
        Cards.ButWrong.PerformClick()
        Assert.Single(DecksCardsFileDataRead(File), Function(D) D.Status = EnumDecksCardsStatus.Missed)
        Cards.ButBookmark.PerformClick()
        Assert.True(Cards.LabBookmarked.Visible)
        ' After Wrong, Bookmark and Right, the file holds one bookmark and one done card. Only the
        ' Right answer counts as completed (1 done, 59 left), and the percent is 1 right of 2
        ' answers, "50.00".
        Cards.ButRight.PerformClick()
        Dim Datas = DecksCardsFileDataRead(File)
        Assert.Single(Datas, Function(D) D.Bookmark)
        Assert.Single(Datas, Function(D) D.Status = EnumDecksCardsStatus.DoneRight Or D.Status = EnumDecksCardsStatus.DoneWrong)
        Assert.Equal({"1", "59", "1", "1"}, {Cards.LabCompleted.Text, Cards.LabRemaining.Text, Cards.LabCorrect.Text, Cards.LabIncorrect.Text})
        Assert.Equal(1, Cards.ProCompleted.Value)
        Assert.Equal("50.00", Cards.LabPercent.Text)

        Cards.Close()
        ' Closing writes the summary: one done, one missed, one bookmarked.
        Dim Info = DecksCardsFileInfoRead(File)
        Assert.Equal({1, 1, 1}, {Info.DoneRightCount + Info.DoneWrongCount, Info.MissedCount, Info.BookmarkedCount})
        Mdi.Close()
    End Sub

    <Fact>
    Public Sub ListMissedShowsTheCardsTheDeckCountsAsMissedAndAKindWithNoCardsOpensNothing()
        ' Both this test and the games test use the My.Forms default FrmMdi instance, not a new
        ' one.
        Dim Mdi As FrmMdi = StudyPro.My.MyProject.Forms.FrmMdi
        DeckAdd(EnumListid.Verse, "")
        Dim File As String = DeckFiles.Single
        Mdi.Show()
        ' A new deck has no missed card: no list opens, and the status bar says so.
        Mdi.DecksOpen(EnumTool.DecksListMissed, File, "Hb / Verses")
        ' A new deck has no missed card, so no child form opens and the status bar shows the
        ' message instead.
        Assert.Empty(Mdi.MdiChildren)
        Assert.Equal("No cards to list.", Mdi.LabStatusMessage.Text)
        Dim Datas = DecksCardsFileDataRead(File)
        ' Card 4 is made Missed, and card 9 DoneWrong and bookmarked. The missed list then shows
        ' both, in file order, so a DoneWrong card is listed as missed too.
        Datas(4).Status = EnumDecksCardsStatus.Missed
        Datas(9).Status = EnumDecksCardsStatus.DoneWrong
        Datas(9).Bookmark = True
        DecksCardsFileDataWrite(File, Datas, -1)
        Mdi.DecksOpen(EnumTool.DecksListMissed, File, "Hb / Verses")

        Dim List = Mdi.MdiChildren.OfType(Of FrmDecksList).Single
        Assert.Equal({Datas(4).Text, Datas(9).Text}, List.LsvExItems.Items.Cast(Of ListViewItem).Select(Function(I) I.SubItems("Entry").Text))
        ' The first card's verse is drawn.
        Assert.NotNull(List.PictureBoxHiliteText.PicText.Image)
        ' The list starts on card 4. ButStatus turns it DoneRight and ButBookmark bookmarks it,
        ' and both are in the file before the list closes.
        List.ButStatus.PerformClick()
        List.ButBookmark.PerformClick()
        Dim Read = DecksCardsFileDataRead(File)
        Assert.Equal(EnumDecksCardsStatus.DoneRight, Read(4).Status)
        Assert.True(Read(4).Bookmark)
        List.Close()
        ' The counts after close: card 4 DoneRight, card 9 DoneWrong, nothing Missed, and two
        ' bookmarks (cards 4 and 9).
        Dim Info = DecksCardsFileInfoRead(File)
        Assert.Equal({1, 1, 0, 2}, {Info.DoneRightCount, Info.DoneWrongCount, Info.MissedCount, Info.BookmarkedCount})

        Mdi.DecksOpen(EnumTool.DecksListBookmarked, File, "Hb / Verses")
        Assert.Equal(2, Mdi.MdiChildren.OfType(Of FrmDecksList).Single.LsvExItems.Items.Count)
        Mdi.Close()
    End Sub

    <Fact>
    Public Sub ResetOpensEveryCardAgainKeepingBookmarksOnlyWhenAsked()
        DeckAdd(EnumListid.Verse, "")
        Dim File As String = DeckFiles.Single
        Dim Datas = DecksCardsFileDataRead(File)
        Datas(0).Status = EnumDecksCardsStatus.DoneRight
        Datas(1).Status = EnumDecksCardsStatus.Missed
        Datas(1).Bookmark = True
        DecksCardsFileDataWrite(File, Datas, -1)
        ' The info counts are recomputed from the edited cards and written, so the summary matches
        ' the cards before the reset.
        DecksCardsFileInfoWrite(File, DecksCardsInfoCalc(DecksCardsFileInfoRead(File), Datas))

        ' CardsReset is private and is reached by reflection with the file and the keep-bookmarks
        ' flag. True runs first, so the False pass starts from a deck whose bookmark was kept and
        ' shows that it clears it.
        Dim Reset = GetType(FrmDecks).GetMethod("CardsReset", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Using Decks As New FrmDecks With {.PublicFile = File}
            Decks.Show()
            For Each KeepBookmarks In {True, False}
                Reset.Invoke(Decks, {File, KeepBookmarks})
                Dim Read = DecksCardsFileDataRead(File)
                Assert.All(Read, Sub(D) Assert.Equal(EnumDecksCardsStatus.Pending, D.Status))
                Assert.Equal(KeepBookmarks, Read(1).Bookmark)
                Dim Info = DecksCardsFileInfoRead(File)
                Assert.Equal({0, 0, 0, If(KeepBookmarks, 1, 0)}, {Info.DoneRightCount, Info.DoneWrongCount, Info.MissedCount, Info.BookmarkedCount})
            Next
        End Using
    End Sub

    <Fact>
    Public Sub KeywordCardShowsOnlyItsPlacesInTheDeckRangeWhenTwiceIsOnly()
        ' A deck of chapters 2 and 3 (stored as "2;3;") and a twice-used word used in chapters 2 and 3.
        Dim Info As New StructDecksCardsInfo With {.Listid = EnumListid.Keywords2, .Chapters = "2;3;", .ChapterxLow = 2, .ChapterxHigh = 3, .Twice = EnumTwice.Only}
        ' From the whole text, the first twice-used word whose two places lie one in chapter 2 and
        ' one in chapter 3.
        Dim Entry = DecksCardsItemsPop(New StructRange, EnumListid.Keywords2, KeywordOccursHiliteLimit).First(
            Function(E) E.Locations.Select(Function(L) TextData.Verses(L.Refx).ChapterKey).OrderBy(Function(C) C).SequenceEqual({2, 3}))
        Dim Card As New StructDecksCardsData With {.Text = Entry.Text, .WordxKey = Entry.WordxKey, .Occurs = 2, .Locations = Entry.Locations}
        Dim Pbh As New PictureBoxHilite With {.Size = New Size(600, 300)}
        ' The PictureBoxHilite is never shown. Its private Htags are read by reflection, and Shown
        ' lists the refx of each Verse htag in the order drawn.
        Dim Htags = GetType(PictureBoxHilite).GetField("Htags", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim Shown = Function() CType(Htags.GetValue(Pbh), StructHtag()).Where(Function(H) H.Code = EnumHtagCode.Verse).Select(Function(H) H.Location.Refx).ToArray

        ' With Twice Only and chapters "2;3;", both places are drawn in location order.
        DecksCardsShow(Info, Pbh, 1, 12, EnumDecksCardsMode.Quiz, Info.Listid, Card, False)
        Assert.Equal(Entry.Locations.Select(Function(L) L.Refx).ToArray, Shown())
        ' A deck of chapter 2 only shows the one place.
        Info.Chapters = "2;"
        ' Only Chapters changes, while ChapterxLow and ChapterxHigh stay 2..3. The card then draws
        ' only its chapter 2 place, so the chapters string is what limits the places.
        DecksCardsShow(Info, Pbh, 1, 12, EnumDecksCardsMode.Quiz, Info.Listid, Card, False)
        Assert.Equal({Entry.Locations.Single(Function(L) TextData.Verses(L.Refx).ChapterKey = 2).Refx}, Shown())
    End Sub

End Class
