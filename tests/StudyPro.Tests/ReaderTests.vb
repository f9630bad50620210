''' <summary>
''' The reader (FrmScripture), the commentary's saved chapter and hot verses, and the verse lookup window,
''' on the sample text. They run alone, not beside other classes: one turns ForceBreakdownMode on for a while.
''' </summary>
<Collection("Reader")>
Public Class ReaderTests

    Public Sub New()
        TestStart.Start()
    End Sub

    Private Shared Function Shown(Of T As Form)(Frm As T) As T
        Frm.Show()
        Application.DoEvents()
        Return Frm
    End Function

    ''' <summary>A click on character Posi of Rtx as the user makes it: the caret goes there, then MouseDown.</summary>
    Private Shared Sub Click(Rtx As RichTextBox, Posi As Integer)
        Dim Pt As Point = Rtx.GetPositionFromCharIndex(Posi)
        Rtx.Select(Posi, 1)
        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(
            Rtx, {New MouseEventArgs(MouseButtons.Left, 1, Pt.X + 2, Pt.Y + 2, 0)})
    End Sub

    <Fact>
    Public Sub TextxPopTagsChaptersWithTheirSectionsAndChecksTheSavedOne()
        Dim Frm = Shown(New Form)
        Dim Lsv As New ListViewEx With {.CheckBoxes = True, .View = View.Details, .CheckboxStyle = ListViewEx.EnumCheckboxStyle.Radio}
        Frm.Controls.Add(Lsv)
        Dim Loaded As New List(Of String)
        AddHandler Lsv.ItemChecked, Sub(s, e) If e.Item.Checked Then Loaded.Add(CStr(e.Item.Tag))
        TextxPop(Lsv, Nothing, Nothing, 0, 4, -1, False, True, True, False)
        ' Chapter 1, its two sections, chapter 2, ...: the tag's last field is the item's index.
        Assert.Equal({"C~1~0", "S~1~1", "S~2~2", "C~2~3", "S~3~4"}, Lsv.Items.Cast(Of ListViewItem).Take(5).Select(Function(Lvi) CStr(Lvi.Tag)))
        Assert.Equal({"S~3~4"}, Loaded)
        Frm.Dispose()

        Dim Cbo As New ComboBox
        TextxPop(Nothing, Cbo, Nothing, 3, 0, -1, False, True, True, False)
        Assert.Equal(3, Cbo.SelectedIndex)
    End Sub

    <Fact>
    Public Sub BreakdownModeListsTheUnitsAndShowsTheSavedOne()
        SettingsRanges(0, EnumSettingsRanges.BreakdownMode).Bool = True
        SettingsRanges(0, EnumSettingsRanges.Textx).Int = 2
        Try
            Dim Frm = Shown(New FrmScripture)
            Assert.Equal(TextData.Breakdowns.Select(Function(B) B.Title), Frm.LsvExTextx.Items.Cast(Of ListViewItem).Select(Function(Lvi) Lvi.Text))
            Assert.Equal("2", CStr(Frm.LsvExTextx.CheckedItems(0).Tag))
            ' Unit 2 ("Page 3") starts at 2:1.
            Dim Caret As Integer = Frm.RtxExScripture.SelectionStart
            Assert.Equal(Frm.RtxExScripture.Find("1 On the third day"), Caret)
            Frm.Close()
        Finally
            SettingsRanges(0, EnumSettingsRanges.BreakdownMode).Bool = False
        End Try
    End Sub

    <Fact>
    Public Sub TextxToRangeGivesTheVersesOfAChapterASectionOrABreakdownUnit()
        Dim Chapter2 = TextxToRange("C~2~3")
        Assert.Equal({13, 24}, {Chapter2.CustomRefxLow, Chapter2.CustomRefxHigh})
        Assert.Equal(Enumerable.Range(13, 12), RangeRefxs(Chapter2))
        Dim Section3 = TextxToRange("S~3~4")
        Assert.Equal(Enumerable.Range(13, 8), RangeRefxs(Section3))
        Dim Unit = TextxToRange("1")
        Assert.Equal(TextData.Breakdowns(1).Refxs, RangeRefxs(Unit))
    End Sub

    <Fact>
    Public Sub ScriptureShowsTheSavedChapterCutsPastTheDemoAndTagsTheNames()
        SettingsGlobal(0, EnumSettingsGlobal.ScriptureTextx).Int = 4
        Dim Frm = Shown(New FrmScripture)
        Dim Rtx = Frm.RtxExScripture
        Assert.Equal("S~3~4", CStr(Frm.LsvExTextx.CheckedItems(0).Tag))
        ' The text is shown at the saved section's first verse (2:1).
        Dim Caret As Integer = Rtx.SelectionStart
        Assert.Equal(Rtx.Find("1 On the third day"), Caret)
        Assert.True(Rtx.Find("Harbor " & DemoChapterMax) > 0)
        Assert.Equal(-1, Rtx.Find("Harbor " & DemoChapterMax + 1))

        ' Hovering: "Marin" in 1:1 is on the People list; the word before it on none.
        Dim Htags = StudyTextRtxEx(Rtx, 1, 0, New List(Of Integer))
        Dim Posi As Integer = Rtx.Find("Marin")
        Dim Pt As Point = Rtx.GetPositionFromCharIndex(Posi + 2)
        Assert.Equal(Posi + 2, RtxXySelstart(Rtx, Pt.X + 1, Pt.Y + 1))
        Dim Found = HtagRtxFind(Rtx, Posi + 2, Htags, EnumHtagCode.List)
        Assert.Equal("People", ModSt.HtagPop(Htags, Found))
        Assert.Equal("Marin", Rtx.Text.Substring(Htags(Found(0)).Selstart, Htags(Found(0)).Sellength))
        Assert.Null(HtagRtxFind(Rtx, Posi - 2, Htags, EnumHtagCode.List))
        ' The pointer on the name shows its lists; off it the tooltip goes; back on, it comes again.
        Dim Before As Point = Rtx.GetPositionFromCharIndex(Posi - 2)
        For Each P As Point In {Pt, Before, Pt}
            GetType(Control).GetMethod("OnMouseMove", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(
                Rtx, {New MouseEventArgs(MouseButtons.None, 0, P.X + 1, P.Y + 1, 0)})
            Assert.Equal(P = Pt, Frm.TtpHtag.Active)
        Next
        Assert.Equal("People", Frm.TtpHtag.Tag)

        ' Checking chapter 3 shows its heading; it is saved on close and comes back.
        Frm.LsvExTextx.Items.Cast(Of ListViewItem).First(Function(Lvi) CStr(Lvi.Tag).StartsWith("C~3~")).Checked = True
        Caret = Rtx.SelectionStart
        Assert.Equal(Rtx.Find("Harbor 3"), Caret)
        Frm.Close()
        Dim Again = Shown(New FrmScripture)
        Assert.StartsWith("C~3~", CStr(Again.LsvExTextx.CheckedItems(0).Tag))
        Again.Close()
    End Sub

    <Fact>
    Public Sub CommentaryComesBackOnTheChapterChosenAndItsHotVerseOpensTheVerse()
        Dim Frm = Shown(New FrmCommentary)
        Frm.LsvTextx.Items(3).Checked = True
        Application.DoEvents()
        Frm.Close()
        Dim Again = Shown(New FrmCommentary)
        Assert.Equal(3, Again.LsvTextx.CheckedItems(0).Index)

        ' Chapter 2: its hot verse number "1" (2:1) opens the verse window; its plain commentary does not.
        Dim Rtx = Again.RtxCommentary
        Click(Rtx, Rtx.Find("Marin was right") - 2)
        Dim Lookup = Application.OpenForms.OfType(Of FrmText).Single(Function(F) F.Owner Is Again)
        Assert.Equal(13, Lookup.PublicRefx)
        Lookup.Hide()
        Click(Rtx, Rtx.Find("tests every person"))
        Assert.False(Lookup.Visible)
        Again.Close()
    End Sub

    <Fact>
    Public Sub StudyQuestionsListAChaptersQuestionsAndNextWrapsToTheFirstAgainAndAgain()
        Dim Frm = Shown(New FrmSq)
        ' Every chapter and section the screen offers has questions.
        For Index As Integer = 0 To Frm.CboTextx.Items.Count - 1
            Frm.CboTextx.SelectedIndex = Index
            Assert.NotEqual(0, Frm.GrdSq.Rows.Count)
        Next
        Frm.CboTextx.SelectedIndex = Frm.CboTextx.Items.Cast(Of MyListBoxItem).ToList.FindIndex(Function(Item) CStr(Item.Tag).StartsWith("C~3~"))
        Dim Questions = SqDbread(New StructRange With {.Chapters = "3"})
        Assert.Equal(Questions.Select(Function(Sq) Sq.Question.Substring(Sq.Question.IndexOf("/") + 1)),
                     Frm.GrdSq.Rows.Cast(Of DataGridViewRow).Select(Function(Row) CStr(Row.Cells("Question").Value).Split({"  ("}, StringSplitOptions.None)(0)))
        ' The first question is selected; Next selects the following one alone, and after the last the first, twice round.
        For Clicks As Integer = 0 To 2 * Questions.Length
            If Clicks > 0 Then Frm.ButNext.PerformClick()
            Assert.Equal({Clicks Mod Questions.Length}, Frm.GrdSq.SelectedRows.Cast(Of DataGridViewRow).Select(Function(Row) Row.Index))
        Next
        Frm.Close()
    End Sub

    <Fact>
    Public Sub TheVerseWindowShowsTheVerseAndClosingOnlyHidesIt()
        Dim Owner = Shown(New Form)
        Dim Lookup As New FrmText With {.Owner = Owner}
        Lookup.PublicRefx = 13
        Lookup.Show()
        Assert.Equal(TextData.Verses(13).Ref & vbLf & TextData.Verses(13).Text, Lookup.RtxText.Text)
        Lookup.Close()
        Assert.False(Lookup.IsDisposed)
        Assert.False(Lookup.Visible)
        Lookup.PublicRefx = 14
        Lookup.Show()
        Assert.StartsWith(TextData.Verses(14).Ref, Lookup.RtxText.Text)
        Owner.Dispose()
    End Sub

End Class

<CollectionDefinition("Reader", DisableParallelization:=True)>
Public Class ReaderCollection
End Class
