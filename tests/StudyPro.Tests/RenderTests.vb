''' <summary>The renderer on the sample text: verses drawn with hilites and htags, hit tests, the reference click.</summary>
Public Class RenderTests

    Public Sub New()
        TestStart.Start()
    End Sub

    ''' <summary>
    ''' Pic comes back through ByRef so the caller gets both the scrolling 400 by 300 panel and the
    ''' picture box inside it, which HilitePic needs together.
    ''' </summary>
    Private Shared Function NewPicture(ByRef Pic As PictureBox) As Panel
        Dim Pan As New Panel With {.Size = New Size(400, 300), .AutoScroll = True}
        Pic = New PictureBox With {.Location = New Point(3, 3), .BackColor = Color.White}
        Pan.Controls.Add(Pic)
        Return Pan
    End Function

    <Fact>
    Public Sub KeywordHiliteLandsOnItsWordAndTheReferenceIsAnHtag()
        ' A keyword as Lists gives it, its first occurrence marked as DecksCardsShow marks it.
        Dim Entry = DecksCardsItemsPop(New StructRange, EnumListid.Keywords, 4)(0)
        Dim Loc = Entry.Locations(0)
        ' Refxs holds only the keyword's verse, and the two Htag flags make both the reference and
        ' each word yield an htag.
        Dim Mode As New StructHiliteMode With {.Mode = EnumHiliteMode.Keywords, .Style = EnumHiliteStyle.KeywordsColors, .Refxs = {Loc.Refx}, .RefStyle = EnumRefStyle.Full, .RefUnderline = True, .RefSkipLine = True, .ColorFlag = True, .HtagVersesFlag = True, .HtagWordsFlag = True}
        ' One hilite of one word, at the keyword's own Wpos, is the only thing to be drawn
        ' inverse.
        Dim Hilites() As StructHilite = {New StructHilite With {.Style = EnumHiliteStyle.KeywordsSquareInverse, .Location = New StructLocation With {.Refx = Loc.Refx, .Wpos = Loc.Wpos, .Wlen = 1}}}
        Dim Pic As PictureBox = Nothing
        Dim Htags = HilitePic(NewPicture(Pic), Pic, HiliteVerse(Mode, Hilites, True, Nothing, 1, 12, False), "", False)

        Dim Ref = Htags.Single(Function(H) H.Code = EnumHtagCode.Verse)
        Assert.Equal(Loc.Refx, Ref.Location.Refx)
        Assert.Equal(RefxFormat(Loc.Refx, 0, EnumRefStyle.Full), Ref.Text)
        ' The hilited word is the keyword; it alone stands in a black square.
        Dim Words = Htags.Where(Function(H) H.Code = EnumHtagCode.Word).ToList
        ' ParseText's first element holds no word, so index 1 is the htag's single word, whose
        ' WordxKey must be the keyword's.
        Assert.Equal(Entry.WordxKey, ParseText(Words.Single(Function(H) H.Location.Wpos = Loc.Wpos).Text, True, 0, True, "")(1).WordxKey)
        Dim Bmp As Bitmap = Pic.Image
        For Each Word In Words
            ' A black pixel just inside a word's top-left corner means it was drawn in the inverse
            ' square.
            Dim Inverse As Boolean = Bmp.GetPixel(Word.Rect.Left + 1, Word.Rect.Top + 1).ToArgb = Color.Black.ToArgb
            Assert.Equal(Word.Location.Wpos = Loc.Wpos, Inverse)
        Next
    End Sub

    <Fact>
    Public Sub GamesShowOnlyWhatTheModeAsks()
        Dim Htags() As StructHtag = Nothing
        ' Chapter ID's mode asks for no reference: none is written.
        Dim Rtz = HiliteVerse(New StructHiliteMode With {.Refxs = {1}}, Nothing, False, Htags, 1, 12, False)
        Assert.DoesNotContain(RefxFormat(1, 0, EnumRefStyle.Full), Rtz)
        ' Bounce shows the words up to UpToWpos.
        Dim Bounce As New StructHiliteMode With {.Refxs = {1}, .UseWpos = True, .UpToWpos = 2, .RefSkipLine = True, .HtagWordsFlag = True}
        ' Htags is filled through its parameter; with UpToWpos 2 only words 1 and 2 get htags.
        HiliteVerse(Bounce, Nothing, True, Htags, 1, 12, False)
        Assert.Equal({1, 2}, Htags.Select(Function(H) H.Location.Wpos))
    End Sub

    <Fact>
    Public Sub HtagGraXyFindsTheNearestHtagsWithinTheSlop()
        ' The two boxes span x 0 to 40 and 45 to 85, leaving a 5-pixel gap between them.
        Dim Htags() As StructHtag = {New StructHtag With {.Rect = New Rectangle(0, 0, 40, 20)}, New StructHtag With {.Rect = New Rectangle(45, 0, 40, 20)}}
        ' The numbers fit a slop followed by x and y: with slop 0, x 50 lies inside only the
        ' second box.
        Assert.Equal({1}, HtagGraXy(Htags, 0, 50, 10))
        ' With slop 5, x 41 is 1 past the first box's right edge and 4 short of the second's left
        ' edge, so both are found.
        Assert.Equal({0, 1}, HtagGraXy(Htags, 5, 41, 10))
        ' Nothing lies within 5 of x 200, and no match gives Nothing, not an empty array.
        Assert.Null(HtagGraXy(Htags, 5, 200, 10))
        Assert.Null(HtagGraXy(Nothing, 5, 0, 0))
    End Sub

    <Fact>
    Public Sub ClickOnAReferenceRaisesShowText()
        Dim Pbh As New PictureBoxHilite With {.Size = New Size(400, 300)}
        Dim Shown As Integer = 0
        AddHandler Pbh.ShowText, Sub(StartPosition, Location, Refx) Shown = Refx
        Dim Mode As New StructHiliteMode With {.Refxs = {3}, .RefSkipLine = True, .HtagVersesFlag = True}
        Pbh.Hilite(HiliteVerse(Mode, Nothing, True, Nothing, 1, 12, False), True, "")
        ' The mouse-up handler is private, so reflection calls it just as a click on PicText
        ' would.
        Dim MouseUp = GetType(PictureBoxHilite).GetMethod("PicText_MouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' At y 200 the click falls below the one drawn line, so ShowText is not raised and Shown
        ' stays 0.
        MouseUp.Invoke(Pbh, {Pbh.PicText, New MouseEventArgs(MouseButtons.Left, 1, 5, 200, 0)})
        Assert.Equal(0, Shown)
        ' At (5, 5) the click lands on verse 3's reference at the top left, so ShowText passes 3.
        MouseUp.Invoke(Pbh, {Pbh.PicText, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
        Assert.Equal(3, Shown)
    End Sub

End Class
