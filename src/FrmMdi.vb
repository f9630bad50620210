''' <summary>
''' The main window: an MDI parent with a menu item for every tool, a status bar that UpdateMessage,
''' UpdateProgress and UpdateCursor drive, and the hand-on of the Decks and Games dialogs' choices.
''' </summary>
Friend Class FrmMdi
    Inherits Form

    Friend WithEvents MnuMain As New MenuStrip
    Friend StatusStripMain As New StatusStrip
    Friend LabStatusMessage As New ToolStripStatusLabel With {.Spring = True, .TextAlign = ContentAlignment.MiddleLeft, .Text = "Ready"}
    Friend PrgStatus As New ToolStripProgressBar With {.Visible = False}

    Public Sub New()
        Text = ProgTitle()
        IsMdiContainer = True
        WindowState = FormWindowState.Maximized
        Size = New Size(1024, 720)
        Dim MnuTools As New ToolStripMenuItem("&Tools")
        For Each Item In {EnumTool.Scripture, EnumTool.Search, EnumTool.Lists, EnumTool.Jump, EnumTool.AnalysisChapter,
                          EnumTool.Quote, EnumTool.Sq, EnumTool.Commentary, EnumTool.Decks}
            MnuTools.DropDownItems.Add(ToolMenuItem(Item))
        Next
        Dim MnuGames As New ToolStripMenuItem("&Games")
        For Each Item In {EnumTool.GamesKeywordtest, EnumTool.GamesChapterid, EnumTool.GamesCatchem, EnumTool.GamesCrush, EnumTool.GamesBounce}
            MnuGames.DropDownItems.Add(ToolMenuItem(Item))
        Next
        Dim MnuWindow As New ToolStripMenuItem("&Window")
        MnuMain.Items.AddRange({MnuTools, MnuGames, MnuWindow})
        MnuMain.MdiWindowListItem = MnuWindow
        MainMenuStrip = MnuMain
        StatusStripMain.Items.AddRange({LabStatusMessage, PrgStatus})
        Controls.Add(MnuMain)
        Controls.Add(StatusStripMain)
    End Sub

    Private Shared ReadOnly ToolTitles As New Dictionary(Of EnumTool, String) From {
        {EnumTool.Scripture, "&Scripture"}, {EnumTool.Search, "S&earch"}, {EnumTool.Lists, "&Lists"},
        {EnumTool.Jump, "&Jump"}, {EnumTool.AnalysisChapter, "&Chapter Analysis"}, {EnumTool.Quote, "&Quote"},
        {EnumTool.Sq, "S&tudy Questions"}, {EnumTool.Commentary, "C&ommentary"}, {EnumTool.Decks, "&Decks"},
        {EnumTool.GamesKeywordtest, "&Keyword Test"}, {EnumTool.GamesChapterid, "&Chapter ID"},
        {EnumTool.GamesCatchem, "C&atch'em"}, {EnumTool.GamesCrush, "C&rush"}, {EnumTool.GamesBounce, "&Bounce"}}

    Private Function ToolMenuItem(Tool As EnumTool) As ToolStripMenuItem
        Dim Item As New ToolStripMenuItem(ToolTitles(Tool), ToolImage(Tool), Sub() ToolOpen(Tool))
        Item.Tag = Tool
        Return Item
    End Function

    ''' <summary>Opens a tool as a child window; Decks and the games first ask in their dialog.</summary>
    Public Sub ToolOpen(Tool As EnumTool)
        Select Case Tool
            Case EnumTool.Scripture : ChildShow(New FrmScripture)
            Case EnumTool.Search : ChildShow(New FrmSearch With {.PublicStyle = ModSearch.EnumSearchStyle.Full})
            Case EnumTool.Lists : ChildShow(New FrmLists)
            Case EnumTool.Jump : ChildShow(New FrmJump)
            Case EnumTool.AnalysisChapter : ChildShow(New FrmChapterAnalysis)
            Case EnumTool.Quote : ChildShow(New FrmQuote)
            Case EnumTool.Sq : ChildShow(New FrmSq)
            Case EnumTool.Commentary : ChildShow(New FrmCommentary)
            Case EnumTool.Decks
                Using Dialog As New FrmDecks
                    If Dialog.ShowDialog(Me) = DialogResult.OK Then DecksOpen(Dialog.PublicTool, Dialog.PublicFile, Dialog.PublicTitle)
                End Using
            Case EnumTool.GamesKeywordtest To EnumTool.GamesBounce
                Using Dialog As New FrmGamesInit With {.PublicTool = Tool}
                    If Dialog.ShowDialog(Me) = DialogResult.OK Then
                        GamesOpen(Tool, Dialog.Range1.dx, CType(Dialog.LsvExCrush.CheckedItems(0).Tag, EnumGamesCrushOption))
                    End If
                End Using
        End Select
    End Sub

    Private Sub ChildShow(Child As Form)
        Child.MdiParent = Me
        Child.Show()
    End Sub

    ''' <summary>
    ''' Opens what FrmDecks chose: the cards quiz, or the list of all, missed (Missed or DoneWrong, as the deck
    ''' list counts them) or bookmarked cards; a kind with no cards opens nothing and says so.
    ''' </summary>
    Public Sub DecksOpen(Tool As EnumTool, File As String, Title As String)
        If Tool = EnumTool.DecksCards Then
            ChildShow(New FrmDecksCards With {.PublicFile = File, .PublicTitle = Title})
            Exit Sub
        End If
        Dim Datas As StructDecksCardsData() = DecksCardsFileDataRead(File)
        Select Case Tool
            Case EnumTool.DecksListMissed
                Datas = Datas.Where(Function(Card) Card.Status = EnumDecksCardsStatus.Missed Or Card.Status = EnumDecksCardsStatus.DoneWrong).ToArray
            Case EnumTool.DecksListBookmarked
                Datas = Datas.Where(Function(Card) Card.Bookmark).ToArray
        End Select
        If Datas.Length = 0 Then UpdateMessage(True, "No cards to list.", True) : Exit Sub
        ChildShow(New FrmDecksList With {.PublicFile = File, .PublicTitle = Title,
                                          .PublicCardsInfo = DecksCardsFileInfoRead(File), .PublicCardsDatas = Datas})
    End Sub

    ''' <summary>The game on Range; a range with nothing to play (no verses, or no once-used words) opens nothing and says so.</summary>
    Public Sub GamesOpen(Tool As EnumTool, Range As StructRange, CrushOption As EnumGamesCrushOption)
        Dim Games As FrmGames = GamesPrepare(Tool, Range, CrushOption)
        If Games.PublicEntrys Is Nothing OrElse Games.PublicEntrys.Length = 0 Then
            Games.Dispose()
            UpdateMessage(True, "Nothing to play in this range.", True) : Exit Sub
        End If
        UpdateMessage(True, EnumMessageAction.ShowReady, False)
        ChildShow(Games)
    End Sub

    ''' <summary>
    ''' FrmGames for a game on a range: the range's chapters ascending and its verses in verse order, or
    ''' for Catch'em and Crush's Word Chapter ID the range's once-used keywords.
    ''' </summary>
    Public Shared Function GamesPrepare(Tool As EnumTool, Range As StructRange, CrushOption As EnumGamesCrushOption) As FrmGames
        Dim Games As New FrmGames With {.PublicTool = Tool, .PublicGamesOption = CrushOption, .PublicRange = Range}
        Games.PublicChapterxs = RangeChapterxs(Range).OrderBy(Function(Chapterx) Chapterx).ToArray
        If Tool = EnumTool.GamesCatchem OrElse (Tool = EnumTool.GamesCrush AndAlso CrushOption = EnumGamesCrushOption.OnceUsedChapterId) Then
            Games.PublicEntrys = DecksCardsItemsPop(Range, EnumListid.Keywords1, KeywordOccursHiliteLimit)
        Else
            Games.PublicEntrys = RangeRefxs(Range).Select(Function(Refx) New StructEntry With {
                .Text = TextData.Verses(Refx).Ref, .Locations = {New StructLocation With {.Refx = Refx, .RefxTo = Refx}}}).ToArray
        End If
        Return Games
    End Function

End Class
