''' <summary>The controls (Range, ListViewEx) as the screens use them, on the sample text.</summary>
Public Class ControlsTests

    ''' <summary>
    ''' xUnit builds a new instance of the class for each fact, so TestStart.Start runs before every
    ''' test here, whatever order they run in.
    ''' </summary>
    Public Sub New()
        TestStart.Start()
    End Sub

    ''' <summary>
    ''' Show followed by DoEvents lets the form's load handlers and queued messages run before the
    ''' test reads its controls. The form comes back as its own type, so callers keep its members.
    ''' </summary>
    Private Shared Function Shown(Of T As Form)(Frm As T) As T
        Frm.Show()
        Application.DoEvents()
        Return Frm
    End Function

    ''' <summary>The Range's chapters check list, opened from its button (it shows over the form).</summary>
    Private Shared Function ChaptersList(R As Range) As CheckedListBox
        ' The Range's first Button is taken as the chapters button. Clicking it is what puts the
        ' check list on the form, which is why the list is looked for on FindForm and not inside
        ' the Range.
        R.Controls.OfType(Of Button).First.PerformClick()
        Return R.FindForm.Controls.OfType(Of CheckedListBox).First
    End Function

    <Fact>
    Public Sub NarrowingTheSearchRangeRerunsTheSearchAndTheRangeComesBackAtTheNextOpening()
        ' A word whose verses lie in chapter 1 and in another chapter.
        Dim Word As String = TextData.Wordxs.Skip(1).Select(Function(W) W.Word).First(
            Function(W)
                ' Over the whole text, the word qualifies when its entries' verses fall in chapter
                ' 1 and in at least one other chapter, so limiting the range to chapter 1 must
                ' lower its count. The Skip(1) above passes over slot 0 of Wordxs, which the data
                ' tests also leave out.
                Dim Chapterxs = SearchKeyEntry(New StructRange, W, False, Nothing, False).Select(Function(E) TextData.Verses(E.Locations(0).Refx).ChapterKey).Distinct.ToList
                Return Chapterxs.Contains(1) And Chapterxs.Count > 1
            End Function)
        ' The expected count after narrowing is the number of distinct verses holding the word in
        ' chapter 1. It is compared as text with the "Occurs" column.
        Dim InChapter1 As Integer = SearchKeyEntry(New StructRange With {.Chapters = "1"}, Word, False, Nothing, False).Select(Function(E) E.Locations(0).Refx).Distinct.Count
        ' Saving an empty range first makes the search open unrestricted. The Finally saves an
        ' empty one again, so the chapter "1" this test stores does not carry into other tests.
        RangeSave(New StructRange)
        Try
            Dim Frm = Shown(New FrmSearch With {.PublicStyle = ModSearch.EnumSearchStyle.Full, .PublicKey = Word})
            Dim Results As ListView = Frm.TextSearch1.LsvExResults
            Dim Total As Integer = CInt(Results.Items(0).SubItems("Occurs").Text)
            Assert.True(Total > InChapter1)
            ' Checking row 0 (chapter 1) must do three things, checked in this order: set
            ' dx.Chapters to "1", rerun the search so Occurs drops to InChapter1, and write the
            ' range into the Main range settings.
            ChaptersList(Frm.TextSearch1.Range1).SetItemChecked(0, True)
            Assert.Equal("1", Frm.TextSearch1.Range1.dx.Chapters)
            Assert.Equal(InChapter1.ToString, Results.Items(0).SubItems("Occurs").Text)
            Assert.Equal("1", RangeFromSettings(EnumSettingsRangeFileType.Main).Chapters)
            Frm.Close()
            ' This second FrmSearch is given no key. It still reads the saved range, which shows
            ' both in its dx and as the checked first row of its chapters list.
            Dim Again = Shown(New FrmSearch With {.PublicStyle = ModSearch.EnumSearchStyle.Full})
            Assert.Equal("1", Again.TextSearch1.Range1.dx.Chapters)
            Assert.True(ChaptersList(Again.TextSearch1.Range1).GetItemChecked(0))
            Again.Close()
        Finally
            RangeSave(New StructRange)
        End Try
    End Sub

    <Fact>
    Public Sub TheListsScreenKeepsOneListCheckedAndShowsTheEntriesOfTheOneChecked()
        Dim Frm = Shown(New FrmLists)
        Dim Lists As ListViewEx = Frm.LsvExListid
        ' FrmLists opens with row 0 of the lists checked. The joined entry texts of that list are
        ' kept so the next list's entries can be told apart.
        Assert.Equal(0, Lists.CheckedItems(0).Index)
        Dim First As String = String.Join("|", Frm.LsvExEntry.Items.Cast(Of ListViewItem).Select(Function(I) I.Text))
        ' Selecting row 1 moves the single check to it and reloads the entries, so the count stays
        ' 1 and the joined texts differ from the first list's.
        Lists.Items(1).Selected = True
        Assert.Equal(1, Lists.CheckedItems.Count)
        Assert.Equal(1, Lists.CheckedItems(0).Index)
        Assert.NotEqual(First, String.Join("|", Frm.LsvExEntry.Items.Cast(Of ListViewItem).Select(Function(I) I.Text)))
        ' The one checked list cannot be unchecked.
        Lists.Items(1).Checked = False
        ' Unchecking the only checked row is undone by the control, so the row reads back checked.
        Assert.True(Lists.Items(1).Checked)
        Frm.Close()
    End Sub

    <Fact>
    Public Sub SettingInitializedRaisesItemCheckedForTheRowsAlreadyChecked()
        ' A bare ListViewEx on no form, with "A" added unchecked and "B" checked before any
        ' handler is attached.
        Dim Lsv As New ListViewEx With {.View = View.Details, .CheckBoxes = True}
        LsvColAdd(Lsv, "Entry", "", 100, HorizontalAlignment.Left, "", False)
        LsvItemAdd(Lsv, False, "A")
        LsvItemAdd(Lsv, True, "B")
        Dim Raised As New List(Of String)
        AddHandler Lsv.ItemChecked, Sub(S, E) Raised.Add(E.Item.Text)
        ' Initialized is set twice, yet Raised must hold just "B". The first set raises
        ' ItemChecked only for rows already checked ("A" gives nothing), and the second set adds
        ' nothing more.
        Lsv.Initialized = True
        Lsv.Initialized = True
        Assert.Equal({"B"}, Raised)
    End Sub

    <Fact>
    Public Sub RangeRowsGiveChaptersVersesAndUnitsAndFollowTheRowsShown()
        Dim Frm = Shown(New Form)
        ' All three optional rows are turned on: multiple chapters, custom verses and the from-to
        ' breakdown units.
        Dim R As New Range With {.ShowChaptersMulti = True, .ShowCustomVerses = True, .ShowBreakdownFromTo = True}
        Frm.Controls.Add(R)
        ' dx is assigned before Initialize, and the handler is attached after it, so Changes
        ' counts only the edits the test makes below.
        R.dx = New StructRange With {.Type = EnumRangeType.Custom, .CustomRefxLow = 3, .CustomRefxHigh = 9}
        R.Initialize()
        Dim Changes As Integer
        AddHandler R.RangeChanged, Sub() Changes += 1
        Assert.Equal(0, Changes)
        Dim Cbos = R.Controls.OfType(Of ComboBox).Where(Function(C) C.Visible).ToList ' verses from, to; units from, to
        ' A To before From moves From to it.
        Cbos(1).SelectedIndex = 1
        ' Starting from 3..9, choosing index 1 in verses-to gives refx 2 (index i is refx i + 1).
        ' That lies below From (3), so From is pulled down and the range becomes {2, 2}.
        Assert.Equal({2, 2}, {R.dx.CustomRefxLow, R.dx.CustomRefxHigh})
        ' Units 0 to 1 are the verses of both.
        Cbos(3).SelectedIndex = 1
        ' Units-to index 1 turns the range into a breakdown that is still of type Custom. It runs
        ' from the lowest verse of breakdown 0 to the highest verse of breakdown 1.
        Assert.True(R.dx.Breakdown)
        Assert.Equal(EnumRangeType.Custom, R.dx.Type)
        Assert.Equal(TextData.Breakdowns(0).Refxs.Min, R.dx.CustomRefxLow)
        Assert.Equal(TextData.Breakdowns(1).Refxs.Max, R.dx.CustomRefxHigh)
        R.Controls.OfType(Of CheckBox).First.Checked = True
        Assert.Equal(Range.EnumRangeFilter.Memorization, R.RangeFilter)
        ' Three RangeChanged events by now: one each for the verses-to change, the units-to change
        ' and the memorization check box.
        Assert.Equal(3, Changes)
        ' A range of a kind whose row is hidden takes the first row shown; a hidden filter is off.
        R.ShowCustom = False
        R.ShowRangeFilter = False
        R.dx = New StructRange With {.Type = EnumRangeType.Custom, .CustomRefxLow = 1, .CustomRefxHigh = 2, .FilterSelect = EnumRangeFilterSelect.Memory}
        ' With the Custom row and the filter hidden, the assigned Custom range falls back to
        ' Chapters with no chapter chosen, and its Memory filter is turned Off.
        Assert.Equal(EnumRangeType.Chapters, R.dx.Type)
        Assert.Equal("", R.dx.Chapters)
        Assert.Equal(EnumRangeFilterSelect.Off, R.dx.FilterSelect)
        Frm.Close()
    End Sub

End Class
