''' <summary>
''' The games on chapters 1-4 of the sample text: the init dialog's OK, the main window's hand-on to
''' FrmGames, a click in the keyword test's verse, the answer sets Crush builds for each option and its
''' draws once the range is nearly used, and Catch'em's keyword targets.
''' </summary>
Public Class GamesTests

    Private Shared Function Chapters1To4() As StructRange
        ' The chapters are given out of order so the hand-on must sort them into 1, 2, 3, 4.
        Return New StructRange With {.Type = EnumRangeType.Chapters, .Chapters = "4,2,3,1"}
    End Function

    Private Shared Function Run(Games As FrmGames, Name As String, ParamArray Args() As Object) As Object
        ' Run invokes a private instance method of FrmGames by name with the arguments as given.
        ' Field, below, reads a private instance field the same way.
        Return GetType(FrmGames).GetMethod(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Games, Args)
    End Function

    Private Shared Function Field(Games As FrmGames, Name As String) As Object
        Return GetType(FrmGames).GetField(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Games)
    End Function

    <Fact>
    Public Sub InitOkClosesWithOkAndSavesTimerAndSpeed()
        ' There is no constructor here, so each game test calls TestStart.Start itself.
        TestStart.Start()
        Using Init As New FrmGamesInit With {.PublicTool = EnumTool.GamesCrush}
            Init.Show()
            Assert.True(Init.GbxSpeed.Visible And Init.GbxCrush.Visible)
            Init.UpdTimerMinutes.Value = 2
            ' Speed row 3 is saved as speed 3, and the timer as 2 minutes, in local settings slot
            ' 0. Crush row 2 carries OnceUsedChapterId.
            Init.LsvExSpeed.Items(3).Checked = True
            Init.LsvExCrush.Items(2).Checked = True
            Init.ButExOk.PerformClick()
            Assert.Equal(DialogResult.OK, Init.DialogResult)
            Assert.Equal({2, 3}, {SettingsLocal(0, EnumSettingsLocal.GamesTimerMinutes).Int, SettingsLocal(0, EnumSettingsLocal.GamesSpeed).Int})
            Assert.Equal(EnumGamesCrushOption.OnceUsedChapterId, CType(Init.LsvExCrush.CheckedItems(0).Tag, EnumGamesCrushOption))
        End Using
    End Sub

    <Fact>
    Public Sub HandOnGivesTheChaptersAscendingAndTheVersesOrOnceUsedWordsInTextOrder()
        TestStart.Start()
        ' GamesPrepare returns the FrmGames without showing it. For Chapterid with VerseBeginning,
        ' the entries are every verse from chapter 1's RefxLow to chapter 4's RefxHigh, each with
        ' its reference as its text.
        Using Games = FrmMdi.GamesPrepare(EnumTool.GamesChapterid, Chapters1To4, EnumGamesCrushOption.VerseBeginning)
            Assert.Equal({1, 2, 3, 4}, Games.PublicChapterxs)
            Dim Low As Integer = TextData.Chapters(1).RefxLow
            Assert.Equal(Enumerable.Range(Low, TextData.Chapters(4).RefxHigh - Low + 1), Games.PublicEntrys.Select(Function(E) E.Locations(0).Refx))
            Assert.All(Games.PublicEntrys, Sub(E) Assert.Equal(TextData.Verses(E.Locations(0).Refx).Ref, E.Text))
        End Using
        For Each Tool As EnumTool In {EnumTool.GamesCrush, EnumTool.GamesCatchem}
            ' For Crush and Catchem with OnceUsedChapterId, the entries are words used once in
            ' chapters 1-4. There are more than 15 of them, ordered by refx.
            Using Games = FrmMdi.GamesPrepare(Tool, Chapters1To4, EnumGamesCrushOption.OnceUsedChapterId)
                Dim Refxs = Games.PublicEntrys.Select(Function(E) E.Locations(0).Refx).ToList
                Assert.True(Refxs.Count > 15)
                Assert.Equal(Refxs.OrderBy(Function(R) R), Refxs)
                Assert.All(Games.PublicEntrys, Sub(E)
                                                   Assert.Equal(1, TextData.Wordxs(E.WordxKey).Occurs)
                                                   Assert.InRange(TextData.Verses(E.Locations(0).Refx).ChapterKey, 1, 4)
                                                   ' The word stands at its place in its verse.
                                                   Dim Words = ParseText(TextData.Verses(E.Locations(0).Refx).Text, True, 0, True, "")
                                                   ' ParseText's result is indexed directly by Wpos, so
                                                   ' the word at that slot must be the entry's text.
                                                   Assert.Equal(E.Text, Words(E.Locations(0).Wpos).Word)
                                               End Sub)
            End Using
        Next
        ' Chapter 2 has no memory verse: no game opens, and the status bar says so.
        Dim Mdi As FrmMdi = StudyPro.My.MyProject.Forms.FrmMdi
        Mdi.Show()
        For Each Tool As EnumTool In {EnumTool.GamesBounce, EnumTool.GamesCatchem}
            ' Chapter 2 with the Memory filter gives nothing to play. For both tools, no child
            ' form opens and the status bar explains why.
            Mdi.GamesOpen(Tool, New StructRange With {.Chapters = "2", .FilterSelect = EnumRangeFilterSelect.Memory}, EnumGamesCrushOption.VerseBeginning)
            Assert.Empty(Mdi.MdiChildren)
            Assert.Equal("Nothing to play in this range.", Mdi.LabStatusMessage.Text)
        Next
        Mdi.GamesOpen(EnumTool.GamesChapterid, Chapters1To4, EnumGamesCrushOption.VerseBeginning)
        Assert.IsType(Of FrmGames)(Mdi.MdiChildren.Single)
        ' A playable range opens one FrmGames and sets the status back to "Ready".
        Assert.Equal("Ready", Mdi.LabStatusMessage.Text)
        Mdi.Close()
    End Sub

    <Fact>
    Public Sub KeywordTestClickOnAWordHitsItAndScoresIt()
        TestStart.Start()
        Using Games = FrmMdi.GamesPrepare(EnumTool.GamesKeywordtest, Chapters1To4, EnumGamesCrushOption.VerseBeginning)
            Games.Show()
            Dim Htags = CType(Field(Games, "KeywordtestHtag"), StructHtag())
            ' Center takes the middle of an htag's rectangle, using integer division.
            Dim Center = Function(H As StructHtag) New Point(H.Rect.Left + H.Rect.Width \ 2, H.Rect.Top + H.Rect.Height \ 2)
            Dim Words = Enumerable.Range(0, Htags.Length).Where(Function(Ix) Htags(Ix).Code = EnumHtagCode.Word).ToList
            Assert.NotEmpty(Words)
            For Each Ix In Words
                ' A hit test at each word's centre must return that same htag first, so the clicks
                ' below hit the word they aim at.
                Assert.Equal(Ix, HtagGraXy(Htags, 5, Center(Htags(Ix)).X, Center(Htags(Ix)).Y)(0))
            Next
            Dim IsKey = Function(Ix As Integer)
                            ' Element 1 of ParseText is the htag's word. It counts as a keyword
                            ' when its class is from 1 to KeywordOccursHiliteLimit.
                            Dim Keyword = TextData.Wordxs(ParseText(Htags(Ix).Text, True, 0, True, "")(1).WordxKey).Keyword
                            Return Keyword > 0 And Keyword <= KeywordOccursHiliteLimit
                        End Function
            ' Click calls the private MouseDown handler directly with a left click at the htag's
            ' centre.
            Dim Click = Sub(Ix As Integer) Run(Games, "PicKeywordtestText_MouseDown", Games.PicKeywordtestText, New MouseEventArgs(MouseButtons.Left, 1, Center(Htags(Ix)).X, Center(Htags(Ix)).Y, 0))
            ' A scored word's htag loses its text, so both are chosen first.
            Dim Key As Integer = Words.First(IsKey), Other As Integer = Words.First(Function(Ix) Not IsKey(Ix))
            ' A non-keyword scores one wrong (0 right, 1 wrong). The keyword then scores one
            ' right, and the wrong count stays at 1.
            Click(Other)
            Assert.Equal({"0", "1"}, {Games.LabRight.Text, Games.LabWrong.Text})
            Click(Key)
            Assert.Equal({"1", "1"}, {Games.LabRight.Text, Games.LabWrong.Text})
        End Using
    End Sub

    <Theory>
    <InlineData(0)>
    <InlineData(1)>
    <InlineData(2)>
    Public Sub CrushGivesEachShaftFourAnswersWithTheRightOneTagged(Optionx As Integer)
        TestStart.Start()
        ' The theory values 0, 1 and 2 are cast to the crush options, so all three options run
        ' through the same checks.
        Dim CrushOption = CType(Optionx, EnumGamesCrushOption)
        Using Games = FrmMdi.GamesPrepare(EnumTool.GamesCrush, Chapters1To4, CrushOption)
            Games.Show()
            ' Every entry of the range can be drawn, the first one too.
            Assert.Equal({0, Games.PublicEntrys.GetUpperBound(0)}, {Field(Games, "RandomMin"), Field(Games, "RandomMax")})
            ' Three rounds over five shafts give 15 draws per option.
            For Round As Integer = 1 To 3
                For Sx As Integer = 0 To 4
                    Dim Shaft As Integer = Sx
                    Run(Games, "CrushNew", Shaft)
                    ' The shaft label's Tag holds the index of its entry in PublicEntrys. Buttons
                    ' tagged "-1" are the right answers.
                    Dim Entry = Games.PublicEntrys(CInt(Games.PanCrush.Controls("LabCrushWord" & Shaft).Tag))
                    Dim Refx As Integer = Entry.Locations(0).Refx
                    Dim Buttons = Enumerable.Range(0, 4).Select(Function(B) Games.PanCrush.Controls("ButCrush" & Shaft & "_" & B)).ToList
                    Dim Texts = Buttons.Select(Function(B) B.Text).ToList
                    Dim Right = Buttons.Where(Function(B) CStr(B.Tag) = "-1").Select(Function(B) B.Text).ToList
                    Assert.NotEmpty(Right)
                    Dim FirstWords As String = ""
                    ' ParseGeneric with 3 puts the verse's first words into FirstWords, which is
                    ' what the VerseBeginning buttons show.
                    ParseGeneric(TextData.Verses(Refx).Text, 3, True, FirstWords)
                    If CrushOption = EnumGamesCrushOption.VerseBeginning Then
                        ' Other verses may begin alike; every button showing the answer is right.
                        Assert.All(Right, Sub(Text) Assert.Equal(FirstWords, Text))
                        ' The four beginnings are listed in current-culture sort order.
                        Assert.Equal(Texts.OrderBy(Function(T) T, StringComparer.CurrentCulture), Texts)
                    Else
                        ' Four different chapters of the range in order, the entry's own the one right.
                        Assert.Equal(TextData.Chapters(TextData.Verses(Refx).ChapterKey).Mini, Right.Single)
                        ' Each button's text reads back through ChapterChapterx as chapters 1, 2,
                        ' 3, 4 in order. The label shows the verse's first words for
                        ' VerseChapterId and the entry's word for OnceUsedChapterId.
                        Dim Chapterxs = Texts.Select(Function(T) ChapterChapterx(T)).ToList
                        Assert.Equal({1, 2, 3, 4}, Chapterxs)
                        Assert.Equal(If(CrushOption = EnumGamesCrushOption.VerseChapterId, FirstWords, Entry.Text), Games.PanCrush.Controls("LabCrushWord" & Shaft).Text)
                    End If
                Next
            Next
        End Using
    End Sub

    <Fact>
    Public Sub CrushRefillsAShaftWhenTheOtherShaftsHoldTheLastWordsOfTheRange()
        TestStart.Start()
        Using Games = FrmMdi.GamesPrepare(EnumTool.GamesCrush, Chapters1To4, EnumGamesCrushOption.VerseChapterId)
            Games.Show()
            ' All five shafts are filled first, so the later refills of shaft 0 find the other
            ' four holding entries.
            For Sx As Integer = 0 To 4
                Run(Games, "CrushNew", Sx)
            Next
            ' Shaft 0 answered right and refilled until the words left are the other four shafts'.
            Dim Answers As Integer = CInt(Field(Games, "WordsTotal")) - 3
            ' Stuck is given the answering loop and a second action that clears EntryUsed, and the
            ' test requires it to report False.
            Assert.False(TestStart.Stuck(
                Sub()
                    For Answer As Integer = 1 To Answers
                        Dim RightButton = Enumerable.Range(0, 4).Select(Function(B) Games.PanCrush.Controls("ButCrush0_" & B)).First(Function(B) CStr(B.Tag) = "-1")
                        Run(Games, "ButCrush_Click", RightButton, EventArgs.Empty)
                        ' A right answer empties the shaft's label before CrushNew refills it.
                        Assert.Equal("", Games.PanCrush.Controls("LabCrushWord0").Text)
                        Run(Games, "CrushNew", 0)
                    Next
                End Sub,
                Sub() Array.Clear(CType(Field(Games, "EntryUsed"), Boolean()), 0, Games.PublicEntrys.Length)))
            ' LabRight counts every right answer made in the loop.
            Assert.Equal(Answers.ToString, Games.LabRight.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CatchemKeywordTargetsAreTheRangesEntriesInTheirOwnChapters()
        TestStart.Start()
        Using Games = FrmMdi.GamesPrepare(EnumTool.GamesCatchem, Chapters1To4, EnumGamesCrushOption.VerseBeginning)
            Games.Show()
            Dim Keys() As Integer = Games.PublicEntrys.Select(Function(E) E.WordxKey).ToArray
            Dim Keywords As Integer
            ' There are 200 draws over ten targets (Draw Mod 10). Only targets with Occurs 1 are
            ' checked as keyword targets, and at least one must come up.
            For Draw As Integer = 0 To 199
                Run(Games, "CatchemNew", Draw Mod 10)
                Dim Target = CType(Field(Games, "CatchemTarget"), StructGamesCatchem())(Draw Mod 10)
                If Target.Occurs = 1 Then
                    Keywords += 1
                    Dim Entry = Games.PublicEntrys(Target.Entryx)
                    Assert.Equal(TextData.Wordxs(Entry.WordxKey).Word, Target.Word)
                    ' A keyword target must carry its entry's word and the chapter of that entry's
                    ' first place.
                    Assert.Equal(TextData.Verses(Entry.Locations(0).Refx).ChapterKey, Target.Chapterx)
                End If
            Next
            Assert.True(Keywords > 0)
            ' The entries are the caller's and stay as they came.
            Assert.Equal(Keys, Games.PublicEntrys.Select(Function(E) E.WordxKey))
        End Using
    End Sub

End Class
