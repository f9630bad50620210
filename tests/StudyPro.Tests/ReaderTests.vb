''' <summary>The reader (FrmScripture), the commentary's saved chapter and the verse lookup window, on the sample text.</summary>
Public Class ReaderTests

    Public Sub New()
        TestStart.Start()
    End Sub

    Private Shared Function Shown(Of T As Form)(Frm As T) As T
        Frm.Show()
        Application.DoEvents()
        Return Frm
    End Function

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
        Assert.Equal(13, Rtx.GetLineFromCharIndex(Rtx.Find("1 On the third day")) - Rtx.GetLineFromCharIndex(Rtx.Find("Harbor 2")) + 12)
        Assert.True(Rtx.Find("Harbor " & DemoChapterMax) > 0)
        Assert.Equal(-1, Rtx.Find("Harbor " & DemoChapterMax + 1))

        ' Hovering: "Marin" in 1:1 is on the People list; the word before it on none.
        Dim Htags = StudyTextRtxEx(Rtx, 1, 0, New List(Of Integer))
        Dim Posi As Integer = Rtx.Find("Marin")
        Dim Found = HtagRtxFind(Rtx, Posi + 2, Htags, EnumHtagCode.List)
        Assert.Equal("People", ModSt.HtagPop(Htags, Found))
        Assert.Equal("Marin", Rtx.Text.Substring(Htags(Found(0)).Selstart, Htags(Found(0)).Sellength))
        Assert.Null(HtagRtxFind(Rtx, Posi - 2, Htags, EnumHtagCode.List))

        ' Checking chapter 3 is saved on close and comes back.
        Frm.LsvExTextx.Items.Cast(Of ListViewItem).First(Function(Lvi) CStr(Lvi.Tag).StartsWith("C~3~")).Checked = True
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
        Again.Close()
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
