''' <summary>
''' Builds flashcard deck files from a chosen verse range, a list type, letter options and repeat
''' options. Load fills the list-type view for the current organization and the A to Z letter list.
''' The OK click turns the range into chapter data and a file name, then calls FlashcardsCreate
''' once, or once per letter. FlashcardsCreate calls FlashcardsInit to gather and filter entries and
''' writes a file only when at least one card results. FlashcardsCreate and FlashcardsInit read the
''' selected list-type item and the range control directly, so a list type must stay selected while
''' they run.
''' </summary>
Public Class FrmDecksAdd
   Private Sub FrmDecksAdd_Load(sender As Object, e As EventArgs) Handles MyBase.Load
      Dim ListidTypes As EnumListid()
      Dim i As Integer

      FrmInit(Me, Nothing, "", PanBar, New Button() {ButExOk, ButExCancel})

      'LsvListid
      LsvListid.SmallImageList = FrmBitmaps.Iml16x16
      LsvListid.Columns.Add("")
      LsvColWidth(LsvListid, 0, True)

      With Range1
         .ShowBreakdown = True
         ' With ForceBreakdownMode set, the from/to breakdown is shown and chapter breakdown,
         ' chapters and custom verses are hidden; without it, the reverse.
         .ShowBreakdownChapters = Not ForceBreakdownMode
         .ShowBreakdownFromTo = ForceBreakdownMode
         .ShowChapters = Not ForceBreakdownMode
         .ShowChaptersMulti = True
         .ShowCustom = True
         .ShowCustomVerses = Not ForceBreakdownMode
         .ShowRangeFilter = True
         .Save = True

         ' The range starts from the saved main range settings, which are assigned before
         ' Initialize is called.
         .dx = RangeFromSettings(EnumSettingsRangeFileType.Main)
         .Initialize()
      End With

      Select Case ModInfo.Orgcodex
         Case EnumOrgcodex.AG, EnumOrgcodex.NAZ
            ' Only AG and NAZ rename the repeat-options label.
            LabOptionsTwice.Text = "2x/3x Keywords:"
      End Select

      ' Every organization's list starts with Verse, so the array is never empty and item 0 always
      ' exists for the default selection below.
      Select Case ModInfo.Orgcodex
         Case EnumOrgcodex.BBT
            ListidTypes = {EnumListid.Verse, EnumListid.Keywords1, EnumListid.Keywords2, _
                               EnumListid.BackToBacks, EnumListid.Alliterations}
         Case EnumOrgcodex.BBB
            ListidTypes = {EnumListid.Verse, EnumListid.Keywords1}
         Case EnumOrgcodex.AG
            ListidTypes = {EnumListid.Verse, EnumListid.Keywords1, EnumListid.Keywords2}
         Case EnumOrgcodex.UPCJR, EnumOrgcodex.UPCSR
            ' UPC beginners get only Verse and Keywords1; every other division gets the full
            ' keyword set.
            Select Case DivisionFromString(SettingsGlobal(0, EnumSettingsGlobal.Division).Str)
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

      For Each Listid As EnumListid In ListidTypes
         Dim Item As ListViewItem = LsvListid.Items.Add(New ListViewItem( _
                                     {ListidTitle(Listid, True)}, _
                                     ImageListGetIndex(LsvListid.SmallImageList, ListidImageKey(Listid)), _
                                     Color.Empty, Color.Empty, Nothing))
         ' The enum is kept in Tag so the handlers and the OK click can read the list type back
         ' with Val.
         Item.Tag = Listid
      Next
      LsvListid.Items(0).Selected = True

      ' Codes 65 to 90 add the letters A to Z, each with a leading space that the OK click trims
      ' off when it collects the chosen letters.
      For i = 65 To 90
         LstOptionsAlpha.Items.Add(" " & Chr(i))
      Next
   End Sub

   Private Sub LsvListid_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LsvListid.SelectedIndexChanged
      Dim Listid As Integer

      ' The event also fires when the selection is cleared, and then there is no item to read.
      If LsvListid.SelectedItems.Count = 0 Then Exit Sub
      Listid = Val(LsvListid.SelectedItems(0).Tag)
      ' The letter options show for the three keyword lists, while the repeat panel shows only for
      ' Keywords and Keywords2.
      GbxOptionsKeyword.Visible = Listid = EnumListid.Keywords Or _
                                  Listid = EnumListid.Keywords1 Or _
                                  Listid = EnumListid.Keywords2
      PanOptionsTwice.Visible = Listid = EnumListid.Keywords Or _
                                Listid = EnumListid.Keywords2
      ' Each change of list type resets to no letter filter and to all entries.
      RadOptionsAlpha0.Checked = True
      RadOptionsTwice2.Checked = True
      Refresh()
   End Sub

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
      Dim AlphaQ As Integer
      Dim AlphaXs As Integer()
      Dim Info As StructDecksCardsInfo
      Dim CardFilename As String
      Dim Listid As EnumListid
      Dim Success As Boolean
      Dim LetterSuffix As String
      Dim Letters As String
      Dim RangeName As String

      If LsvListid.SelectedItems.Count = 0 Then Exit Sub

      ' AlphaQ 0 means no letter filter, 1 means one file per letter, and 2 means one file limited
      ' to the chosen letters; it stays 0 if no alpha option is checked.
      Select Case True
         Case RadOptionsAlpha0.Checked
            AlphaQ = 0
         Case RadOptionsAlpha1.Checked
            AlphaQ = 1
         Case RadOptionsAlpha2.Checked
            AlphaQ = 2
      End Select

      ' The first and last chapter indexes of the range become the low and high bounds, and all of
      ' them are joined, e.g. chapters 3, 4 and 5 give "3;4;5;".
      AlphaXs = RangeChapterxs(Range1.dx)
      Info.ChapterxLow = AlphaXs(0)
      Info.ChapterxHigh = AlphaXs(AlphaXs.GetUpperBound(0))
      For Each Offset As Integer In AlphaXs
         Info.Chapters &= Offset.ToString & ";"
      Next

      RangeName = RangeDescrip(Range1.dx, EnumRefStyle.Mini, False, False)
      ' Colons from the range reference cannot appear in Windows file names, so they become "=".
      RangeName = RangeName.Replace(":", "=")
      If Range1.dx.FilterSelect <> EnumRangeFilterSelect.Off Then _
         RangeName &= " - " & RangeFilterSelectDescrip(ModInfo.Orgcodex, Range1.dx.FilterSelect)

      UpdateMessage(True, EnumCursor.Progress, False)

      Listid = Val(LsvListid.SelectedItems(0).Tag)
      Letters = ""
      LetterSuffix = ""

      ' AlphaQ 0 leaves Letters empty, so FlashcardsInit does not filter by letter.
      Select Case AlphaQ
         Case 0, 2
            If AlphaQ = 2 Then
               For i As Integer = 0 To LstOptionsAlpha.SelectedItems.Count - 1
                  Letters &= LstOptionsAlpha.SelectedItems(i).ToString.Trim
               Next
               LetterSuffix = " - " & Letters
            End If
            ' A name looks like "Range~Title - AB~Driver" plus the cards extension, with the " -
            ' AB" part only in chosen-letters mode.
            CardFilename = RangeName & "~" & ListidTitle(Listid, True) & LetterSuffix & "~" & FileDriver("", False).Trim & ExtensionCards
            Success = FlashcardsCreate(CardFilename, Info, Letters, True)
         Case 1
            ' Letters run from Z down to A while progress counts up: ii = 26 gives step 1 and
            ' Chr(90), "Z". No warning is shown, and letters with no entries write no file.
            For ii As Integer = 26 To 1 Step -1
               UpdateProgress(True, 26 - ii + 1, 26, "")
               Letters = Chr(64 + ii)
               LetterSuffix = " - " & Letters
               CardFilename = RangeName & "~" & ListidTitle(Listid, True) & LetterSuffix & "~" & FileDriver("", False).Trim & ExtensionCards
               FlashcardsCreate(CardFilename, Info, Letters, False)
            Next
            UpdateProgress(True, 0, 0, "")
            Success = True
      End Select


      UpdateMessage(True, EnumCursor.Default_, False)
   End Sub
   Private Function FlashcardsCreate(File As String, CardsInfo As StructDecksCardsInfo, Letter As String, _
                                     Message As Boolean) As Boolean
      Dim Twice As EnumTwice
      Dim Listid As EnumListid
      Dim FlashcardsDatas As StructDecksCardsData()

      ' The repeat setting is read here, not passed in, so every file from one OK click uses the
      ' same setting.
      Select Case True
         Case RadOptionsTwice0.Checked : Twice = EnumTwice.Review
         Case RadOptionsTwice1.Checked : Twice = EnumTwice.Only
         Case RadOptionsTwice2.Checked : Twice = EnumTwice.ALL
      End Select

      CardsInfo.Twice = Twice
      Listid = Val(LsvListid.SelectedItems(0).Tag)
      ' FlashcardsInit assigns the array only when entries exist, so it is reset first and stays
      ' Nothing otherwise.
      FlashcardsDatas = Nothing

      FlashcardsInit(Listid, Twice, Letter, CardsInfo, FlashcardsDatas)

      ' Max is the number of cards kept, and zero means no file is written.
      If CardsInfo.Max = 0 Then
         If Message Then MessageBox.Show("No entries found for the criteria you set.", ProgTitle(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
      Else
         CardsInfo.Listid = Listid
         DecksCardsFileCreate(File, CardsInfo, FlashcardsDatas)
         FlashcardsCreate = True
      End If
   End Function
   ''' <summary>
   ''' Gets the entries for the range and list type, filters their locations by range and by letter,
   ''' and returns the kept cards and their count through the ByRef arguments.
   ''' </summary>
   Private Sub FlashcardsInit(Listid As EnumListid, Twice As EnumTwice, ByVal Letter As String, ByRef FlashcardsInfo As StructDecksCardsInfo, _
                              ByRef FlashcardsDatas As StructDecksCardsData())
      Const VERSE_OFFSET As Integer = 0


      Dim IndexesRange As Integer()
      Dim Datas As List(Of StructDecksCardsData)
      Dim Entries As StructEntry()
      Dim RefxPrev As Integer
      Dim RefxLow As Integer
      Dim RefxHigh As Integer
      Dim IndexCrnt As Integer

      UpdateCursor(True, Cursors.WaitCursor)

      RefxLow = TextData.Chapters(FlashcardsInfo.ChapterxLow).RefxLow
      RefxHigh = TextData.Chapters(FlashcardsInfo.ChapterxHigh).RefxHigh
      IndexesRange = RangeRefxs(Range1.dx, True)
      Datas = New List(Of StructDecksCardsData)

      Entries = DecksCardsItemsPop(Range1.dx, Listid, KeywordOccursHiliteLimit)

      If Entries IsNot Nothing Then
         For Each Entry As StructEntry In Entries
            Dim Data As StructDecksCardsData
            Dim Refxs As List(Of StructLocation)

            IndexCrnt += 1
            UpdateProgress(True, IndexCrnt, Entries.Length, "")

            Refxs = New List(Of StructLocation)

            ' Alliterations and BackToBacks skip an entry whose first verse equals the previous
            ' entry's, e.g. refs 10, 10, 12 keep the first and third. Other lists take every
            ' entry, and RefxPrev advances even for skipped entries.
            If Entry.Locations(VERSE_OFFSET).Refx <> RefxPrev Or _
                  (Listid <> EnumListid.Alliterations And _
                   Listid <> EnumListid.BackToBacks) Then
               Select Case Listid
                  ' Keyword-style lists keep every location that passes the range filter; other
                  ' lists keep only the first location, and only if it lies inside the range.
                  Case EnumListid.BackToBacks, EnumListid.Keywords, EnumListid.Keywords1, EnumListid.Keywords2
                     For Each ItemLocation As StructLocation In Entry.Locations
                        Dim Filter As EnumRangeFilterSelect

                        Filter = Range1.RangeFilter
                        If RangeFilterSelectValid(Filter, ItemLocation.Refx, False) Then
                           Refxs.Add(ItemLocation)
                        End If
                     Next
                  Case Else
                     If RangeRefxIn(Range1.dx, Entry.Locations(VERSE_OFFSET).Refx, False, True) Then Refxs.Add(Entry.Locations(VERSE_OFFSET))
               End Select

               If Refxs.Count > 0 Then
                  If Letter <> "" Then
                     ' The key word's first character must be one of the chosen letters, and the
                     ' test is case-sensitive against the uppercase letters.
                     If Letter.IndexOf(TextData.Wordxs(Entry.WordxKey).Word.Substring(0, 1)) = -1 Then Refxs.Clear()
                  End If

                  If Refxs.Count > 0 Then
                     ' Keys number the kept cards 1, 2, 3 in order, so skipped entries leave no
                     ' gaps.
                     Data = New StructDecksCardsData With {.Key = Datas.Count + 1,
                                                           .Text = Entry.Text,
                                                           .WordxKey = Entry.WordxKey,
                                                           .Occurs = Entry.Occurs,
                                                           .Locations = Refxs.ToArray}
                     Datas.Add(Data)
                  End If
               End If
            End If
            RefxPrev = Entry.Locations(VERSE_OFFSET).Refx
         Next
         UpdateProgress(True, 0, 0, "")

         FlashcardsDatas = Datas.ToArray
      End If

      ' When there are no entries, Max is 0 and FlashcardsDatas keeps the value the caller passed
      ' in.
      FlashcardsInfo.Max = Datas.Count
      FlashcardsInfo.Twice = Twice
      UpdateCursor(True, Cursors.Default)
   End Sub

   Private Sub UpdateEnabled()
      ' The letter list can only be used when the chosen-letters option is checked.
      LstOptionsAlpha.Enabled = RadOptionsAlpha2.Checked
   End Sub
End Class
