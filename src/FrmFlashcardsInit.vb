''' <summary>
''' A dialog where the user picks a verse range, a kind of list, and letter, repeat and order
''' options, then writes one or more flashcard files. Load fills the list kinds for the current
''' OrgCodex and fills the A–Z letter list. Choosing a list kind shows or hides the option groups.
''' OK works out the chapter span and a file name, then calls FlashcardsCreate once, or once per
''' letter. FlashcardsCreate reads the repeat option, calls FlashcardsInit to gather and order the
''' entries, and writes a file only when entries were found. All three steps read the selected
''' LsvListid item, Range1.dv and the option buttons, so an item must be selected before OK runs.
''' </summary>
Public Class FrmFlashcardsInit

    Private Sub FrmFlashcardsInit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ListidTypes As ENumListid()
        '
        FrmInit(Me, , , PanBar, New Button() {ButExOk, ButExCancel})
        '
        LsvListid.SmallImageList = FrmBitmaps.Iml16x16
        LsvListid.Columns.Add("")
        LsvColWidth(LsvListid, 0, True)
        '
        With Range1
            .ShowBreakdown = True
            .ShowBreakdownChapters = True
            ' With ForceBreakdownMode set, the range control shows a from/to breakdown in place of
            ' chapter picking.
            .ShowBreakdownFromTo = ForceBreakdownMode
            .ShowChapters = Not ForceBreakdownMode
            .ShowChaptersMulti = True
            .ShowCustom = True
            .ShowCustomVerses = True
            .ShowRangeFilter = True
            .Save = True
            ' The range starts from the saved main range settings.
            .dv = RangeFromSettings(EnumSettingsRangeFileType.Main)
            .Initialize()
        End With
        '
        Select Case OrgCodex
            Case EnumOrgcodex.TMPQ, EnumOrgcodex.TMPP
                LabOptionsTwice.Text = "2x/3x Keywords:"
        End Select
        '
        Select Case OrgCodex
            Case EnumOrgcodex.BBT
                ListidTypes = {EnumListid.Verse, EnumListid.Keywords1, EnumListid.Keywords2, EnumListid.BackToBacks, EnumListid.Alliterations}
            Case EnumOrgcodex.BBB
                ListidTypes = {EnumListid.Verse, EnumListid.Keywords1}
            Case EnumOrgcodex.AG
                ListidTypes = {EnumListid.Verse, EnumListid.Keywords1, EnumListid.Keywords2}
            Case EnumOrgcodex.UPCSR, EnumOrgcodex.UPCJR
                Select Case DivisionFromString(SettingsGlobal(0, SettingsGlobalColx.Codex).Str)
                    Case EnumDivision.UPCJR_Beginner
                        ListidTypes = {EnumListid.Verse, EnumListid.Keywords1}
                    Case Else
                        ListidTypes = {EnumListid.Verse, EnumListid.Keywords, EnumListid.Keywords1, EnumListid.Keywords2, EnumListid.Keywords3}
                End Select
            Case EnumOrgcodex.CMA
                ListidTypes = {EnumListid.Verse, EnumListid.Keywords1, EnumListid.WordPhrase2, EnumListid.WordPhrase3}
            Case EnumOrgcodex.NAZ
                ListidTypes = {EnumListid.Verse, EnumListid.Keywords1, EnumListid.Keywords2, EnumListid.Keywords3}
            Case Else
                ListidTypes = {EnumListid.Verse, EnumListid.Keywords1, EnumListid.Keywords2}
        End Select
        '
        For Each Listid As EnumListid In ListidTypes
            ' The Tag keeps the enum value, which later handlers read back with Val.
            With LsvListid.Items.Add(New ListViewItem({ListidTitle(Listid, True)}, ImageListGetIndex(LsvListid.SmallImageList, ListidImageKey(Listid)), Nothing, Nothing, Nothing))
                .tag = Listid
            End With
        Next
        '
        LsvListid.Items(0).Selected = True
        '
        For x As Integer = 65 To 90
            LstOptionsAlpha.Items.Add(" " & Chr(x))
        Next

    End Sub

    Private Sub LsvListid_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LsvListid.SelectedIndexChanged
        ' The event also fires when the selection is cleared, which leaves zero selected items.
        If LsvListid.SelectedItems.Count = 0 Then Exit Sub
        Dim Listid As Integer
        '
        Listid = Val(LsvListid.SelectedItems.Item(0).Tag)
        ' The raw enum values 1, 2 and 5 show the keyword options, and only 2 and 5 also show the
        ' repeat panel. Each change resets both option groups to their first defaults.
        GbxOptionsKeyword.Visible = (Listid = 5) Or (Listid = 1) Or (Listid = 2)
        PanOptionsTwice.Visible = (Listid = 5) Or (Listid = 2)
        RadOptionsAlpha0.Checked = True
        RadOptionsTwice2.Checked = True
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' The three letter-option handlers all just re-check whether the letter list can be used.
    ''' </summary>
    Private Sub RadOptionsAlpha1_CheckedChanged(sender As Object, e As EventArgs) Handles RadOptionsAlpha1.CheckedChanged
        UpdateEnabled()
    End Sub

    Private Sub RadOptionsAlpha0_CheckedChanged(sender As Object, e As EventArgs) Handles RadOptionsAlpha0.CheckedChanged
        UpdateEnabled()
    End Sub

    Private Sub LstOptionsAlpha_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LstOptionsAlpha.SelectedIndexChanged
        UpdateEnabled()
    End Sub

    Private Sub ButExOk_Click(sender As Object, e As EventArgs) Handles ButExOk.Click
        Dim alphaOption As Integer
        Dim Res As StructFlashcardsInfo
        Dim ChapterxRange() As Integer
        Dim RangeXPs As String
        Dim Listid As EnumListid
        Dim Ret As Boolean
        '
        If LsvListid.SelectedItems.Count = 0 Then Exit Sub
        '
        If RadOptionsAlpha0.Checked Then
            alphaOption = 0
        ElseIf RadOptionsAlpha1.Checked Then
            alphaOption = 1
        ElseIf RadOptionsAlpha2.Checked Then
            alphaOption = 2
        End If
        '
        ChapterxRange = RangeChapterxs(Range1.dv)
        '
        Res = Nothing
        Res.ChapterxLow = ChapterxRange(0)
        Res.ChapterxHigh = ChapterxRange(ChapterxRange.GetUpperBound(0))
        For Each Chapterx As Integer In ChapterxRange
            Res.Chapters &= Chapterx.ToString & ";"
        Next
        '
        RangeXPs = RangeDescrip(Range1.dv, EnumRefStyle.Mini,False,False)
        ' A colon is not allowed in Windows file names, so verse references use "=" instead.
        RangeXPs = RangeXPs.Replace(":", "=")
        ' The filter description is added only when the range filter is not All.
        If Range1.dv.FilterSelect <> EnumRangeFilterSelect.All Then RangeXPs &= " - " & RangeFilterSelectDescrip(OrgCodex, Range1.dv.FilterSelect)
        UpdateMessage(True, EnumStatMsg.Busy)
        '
        Listid = Val(LsvListid.SelectedItems(0).Tag)
        Dim suffixX As String = String.Empty
        Dim suffixA As String = String.Empty
        Select Case alphaOption
            Case 0 'All words
                Dim File As String
                ' The name pattern is range~list title~driver.cardsdb. Here suffixA is empty and
                ' the empty letter string turns the letter filter off.
                File = RangeXPs & "~" & ListidTitle(Listid, True) & suffixA & "~" & FileDriver("", False).Trim & ".cardsdb"
                Ret = FlashcardsCreate(File, Res, suffixX, True)
            Case 1 'One file for each letter
                ' Letters run from Z down to A (x = 26 gives Chr(90)), while progress counts up
                ' from 1 to 26. Message is False, so a letter with no entries quietly writes no
                ' file. Ret is set to True no matter what each call returned.
                For x As Integer = 26 To 1 Step -1
                    UpdateProgress(True, 26 - x + 1, 26, "")
                    suffixX = Chr(64 + x)
                    suffixA = " - " & suffixX
                    Dim File As String
                    File = RangeXPs & "~" & ListidTitle(Listid, True) & suffixA & "~" & FileDriver("", False).Trim & ".cardsdb"
                    FlashcardsCreate(File, Res, Chr(64 + x), False)
                Next
                UpdateProgress(True, 0, 0, "")
                Ret = True
            Case 2 'Only for select letter(s)
                ' Selected letters are joined, so picking A and C gives "AC" and a file suffix of
                ' " - AC". If nothing is selected, the letter string stays empty, so no letter
                ' filter applies.
                For x As Integer = 0 To LstOptionsAlpha.SelectedItems.Count - 1
                    suffixX = suffixX & LstOptionsAlpha.SelectedItems.Item(x).ToString.Trim
                Next
                suffixA = " - " & suffixX
                Dim File As String
                File = RangeXPs & "~" & ListidTitle(Listid, True) & suffixA & "~" & FileDriver("", False).Trim & ".cardsdb"
                Ret = FlashcardsCreate(File, Res, suffixX, True)
        End Select
        UpdateMessage(True, EnumStatMsg.Clear)
    End Sub

    ''' <summary>
    ''' FlashcardsInfo is a structure passed by value. Changes to Twice, Max and Listid stay inside
    ''' this call, so every call in the per-letter loop starts from the same Res. It returns True
    ''' only after a file is written.
    ''' </summary>
    Private Function FlashcardsCreate(File As String, FlashcardsInfo As StructFlashcardsInfo, Letter As String, Message As Boolean) As Boolean
        Dim Twice As EnumTwice
        Dim Listid As EnumListid
        Dim Entries() As StructFlashcardsData

        '
        Select Case True
            Case RadOptionsTwice0.Checked
                Twice = EnumTwice.Review
            Case RadOptionsTwice1.Checked
                Twice = EnumTwice.Only
            Case RadOptionsTwice2.Checked
                Twice = EnumTwice.All
        End Select
        FlashcardsInfo.Twice = Twice
        Listid = Val(LsvListid.SelectedItems(0).Tag)
        Entries = Nothing
        '
        FlashcardsInit(Listid, Twice, Letter, FlashcardsInfo, Entries)
        ' FlashcardsInit sets Max to the number of flashcards found.
        If FlashcardsInfo.Max = 0 Then
            If Message Then MessageBox.Show("No entries found for the criteria you set.", ProgTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Function
        End If
        FlashcardsInfo.Listid = Listid
        FlashcardsFileCreate(File, FlashcardsInfo, Entries)
        '
        FlashcardsCreate = True
    End Function

    ''' <summary>
    ''' Gathers entries for the list kind and keeps the locations that pass the range or filter and
    ''' the letter test. It then copies the survivors into FlashcardsData in chronological or random
    ''' order. FlashcardsData stays Nothing when nothing survives.
    ''' </summary>
    Private Sub FlashcardsInit(Listid As EnumListid, Twice As EnumTwice, Letter As String, ByRef FlashcardsInfo As StructFlashcardsInfo, ByRef FlashcardsData() As StructFlashcardsData)
        Dim RefxLow As Integer
        Dim RefxHigh As Integer
        Dim Refxs() As Integer
        Dim WordxPriorx As Integer
        Dim Entries() As StructEntry
        Dim Details As New List(Of StructFlashcardsData)
        Dim DetailX As StructFlashcardsData
        Dim Locations As List(Of StructLocation)
        Dim EntryCounter As Integer
        Dim Rnd As Integer
        '
        UpdateCursor(True, Cursors.WaitCursor)
        '
        RefxLow = Chapter(FlashcardsInfo.ChapterxLow).RefxLow
        RefxHigh = Chapter(FlashcardsInfo.ChapterxHigh).RefxHigh
        Refxs = RangeRefxs(Range1.dv, True)
        '
        Entries = FlashcardsEntryPop(Range1.dv, Listid, KeywordOccursHiliteLimit)
        If Entries IsNot Nothing Then
            For Each Entry As StructEntry In Entries
                '
                EntryCounter += 1
                UpdateProgress(True, EntryCounter, Entries.Length, "")
                Locations = New List(Of StructLocation)
                '
                If Not (Entry.Locations(0).Refx = WordxPriorx) Or Not (Listid = EnumListid.Alliterations) And Not (Listid = EnumListid.BackToBacks) Then
                    '
                    Select Case Listid
                        ' Keyword lists keep every location that passes the range filter. Other
                        ' kinds test only the first location against the range.
                        Case EnumListid.Keywords, EnumListid.Keywords1, EnumListid.Keywords2, EnumListid.Keywords3
                            Dim FilterSelect As EnumRangeFilterSelect
                            For Each Loc As StructLocation In Entry.Locations
                                FilterSelect = Range1.RangeFilter
                                If Not RangeFilterSelectValid(FilterSelect, Loc.Refx, False) Then Continue For
                                Locations.Add(Loc)
                            Next
                        Case Else
                            If RangeRefxIn(Range1.dv, Entry.Locations(0).Refx, False, True) Then Locations.Add(Entry.Locations(0))
                    End Select
                    '
                    If Locations.Count > 0 Then
                        If Letter <> "" Then
                            ' The first character of the word must appear in Letter exactly, so
                            ' Letter "AC" keeps words starting with A or C but not with lowercase
                            ' a.
                            If Letter.IndexOf(Wordx(Entry.WordxKey).Word.Substring(0, 1)) = -1 Then
                                Locations.Clear()
                            End If
                        End If
                        If Locations.Count > 0 Then
                            '
                            DetailX = Nothing
                            With DetailX
                                .Text = Entry.Text
                                .WordxKey = Entry.WordxKey
                                .Occurs = Entry.Occurs
                                .Locations = Locations.ToArray
                            End With
                            Details.Add(DetailX)
                        End If
                    End If
                End If
                '
                WordxPriorx = Entry.Locations(0).Refx
            Next
            UpdateProgress(True, 0, 0, "")
            '
            If Details.Count > 0 Then
                ' Used goes to RandomGetUsed together with the index range 0 to Count-1 for the
                ' random order. Chronological order keeps the gathered order.
                Dim Used(Details.Count - 1) As Boolean
                ReDim FlashcardsData(Details.Count - 1)
                For x As Integer = 0 To Details.Count - 1
                    '
                    Select Case True
                        Case RadOrderChrono.Checked
                            Rnd = x
                        Case RadOrderRandom.Checked
                            Rnd = RandomGetUsed(0, Details.Count - 1, Used, -1)
                    End Select
                    FlashcardsData(x) = Details(Rnd)
                    ' Keys are renumbered from 1 in output order. For example, a random pick of
                    ' details 2, 0, 1 still gets keys 1, 2, 3.
                    FlashcardsData(x).Key = x + 1
                    '
                Next
            End If
        End If
        ' Max is 0 when FlashcardsEntryPop returns Nothing or nothing survives the filters, and
        ' FlashcardsCreate relies on that.
        FlashcardsInfo.Max = Details.Count
        FlashcardsInfo.Twice = Twice
        '
        UpdateCursor(True, Cursors.Default)
    End Sub


    Private Sub UpdateEnabled()
        ' The letter list is usable only when the selected-letters option is checked.
        LstOptionsAlpha.Enabled = RadOptionsAlpha2.Checked
    End Sub
End Class
