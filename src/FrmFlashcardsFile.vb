' Lists the flashcard session files in the study folder and lets the user create, reset, delete or
' pick one. The chosen file name is left in PublicFile and PublicTitle before the form closes with
' OK. Load restores the quiz options from SettingsLocal, fills the list through FilePop, then
' attaches a comparer on the hidden sort column. Starting a quiz writes the options back and saves
' them. FilePop builds each row with FilePopAdd and fills its counts with FilePopLine, which Reset
' reuses to refresh one row.
Imports System.IO

Public Class FrmFlashCardsFile
    ''' <summary>
    ''' Set from the selected row's File column, and read by FilePop to reselect that row after the
    ''' list is rebuilt.
    ''' </summary>
    Public PublicFile As String
    ''' <summary>
    ''' Taken from the row's Tag, which FilePopAdd sets to the same file name as PublicFile.
    ''' </summary>
    Public PublicTitle As String
    Private Sub FrmFlashcardsFile_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FrmInit(Me, Nothing, "", PanBar, New Button() {ButExQuiz, ButExCancel})
        LsvColAdd(LsvExFile, "Chapters", "Chapters", 0, HorizontalAlignment.Left, "", False) 'invisible asc order
        LsvColAdd(LsvExFile, "ColChaptersSortx", "", 0, HorizontalAlignment.Left, "", False) 'sortable chapters which is generated from chapters
        LsvColAdd(LsvExFile, "Description", "Description", 100, HorizontalAlignment.Left, "", False) 'session description
        LsvColAdd(LsvExFile, "Max", "Items", 60, HorizontalAlignment.Right, "", False) 'Number of items
        LsvColAdd(LsvExFile, "Done", "Complete", 60, HorizontalAlignment.Right, "", False) 'Number of Items Complete
        LsvColAdd(LsvExFile, "File", "", 0, HorizontalAlignment.Left, "", False) 'hidden column for file name
        LsvColWidth(LsvExFile, "Chapters", True)
        LsvExFile.SmallImageList = FrmBitmaps.Iml16x16

        ' These two options are shown only when OrgcodexIn accepts EnumOrgcodex.BBT, but their
        ' checked state is loaded and saved either way.
        ChkQuoteBee.Visible = OrgcodexIn(EnumOrgcodex.BBT)
        ChkShowPrompt.Visible = OrgcodexIn(EnumOrgcodex.BBT)

        UpdOptionsTimerSeconds.Value = SettingsLocal(0, EnumSettingsLocal.FlashcardsTimerSeconds).Int
        ChkHideRef.Checked = SettingsLocal(0, EnumSettingsLocal.FlashcardsRefOnlyNoSpeech).Bool
        ChkHideAnswer.Checked = SettingsLocal(0, EnumSettingsLocal.FlashcardsAnswerOnlyAfterShow).Bool
        ChkQuoteBee.Checked = SettingsLocal(0, EnumSettingsLocal.FlashcardsQuoteBeeMode).Bool
        ChkShowPrompt.Checked = SettingsLocal(0, EnumSettingsLocal.FlashcardsShowPromptWhenShown).Bool
        ' A stored 0 checks Original and a 1 checks Random; any other value leaves the radio
        ' buttons as they were.
        Select Case SettingsLocal(0, EnumSettingsLocal.FlashcardsDefaultOrder).Int
            Case 0
                RadOptionsOrderOriginal.Checked = True
            Case 1
                RadOptionsOrderRandom.Checked = True
        End Select

        FilePop()
        ' Keyed to the hidden ColChaptersSortx column, so rows order by the padded key from
        ' FilePopAddSort rather than by the displayed chapter text.
        LsvExFile.ListViewItemSorter = New ListViewItemComparer(LsvExFile.Columns("ColChaptersSortx").Index)
        LsvExFile.Sorting = SortOrder.Ascending

        UpdateEnabled()
    End Sub
    Private Sub LsvExFile_DoubleClick(sender As Object, e As EventArgs) Handles LsvExFile.DoubleClick
        ' Double-clicking takes the same path as the Quiz button, including the finished-session
        ' prompt.
        ButExQuiz_Click(Nothing, Nothing)
    End Sub
    Private Sub LsvExFile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LsvExFile.SelectedIndexChanged
        ' When the selection is cleared, the public fields keep the last chosen file.
        If LsvExFile.SelectedItems.Count Then
            PublicFile = LsvExFile.SelectedItems(0).SubItems("File").Text
            PublicTitle = LsvExFile.SelectedItems(0).Tag
        End If
        UpdateEnabled()
    End Sub
    Private Sub ButExDelete_Click(sender As Object, e As EventArgs) Handles ButExDelete.Click
        ' Reached only with a selection, because UpdateEnabled disables this button otherwise.
        Dim Name As String = LsvExFile.SelectedItems(0).SubItems("File").Text
        If MessageBox.Show("Are you sure you want to delete:" & vbLf & Name, ProgTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            FileDelete(PathStudyPro & "\" & Name)
            LsvExFile.SelectedItems(0).Remove()
            ' The first remaining row is selected so the buttons stay usable; with no rows left,
            ' UpdateEnabled disables them.
            If LsvExFile.Items.Count > 0 Then LsvExFile.Items(0).Selected = True
            UpdateEnabled()
        End If
    End Sub
    Private Sub ButExNew_Click(sender As Object, e As EventArgs) Handles ButExNew.Click
        ' Disposing the default instance afterwards means the next New click gets a fresh form.
        Dim FCI As FrmFlashcardsInit = FrmFlashcardsInit
        If FCI.ShowDialog() = DialogResult.OK Then
            FilePop()
            UpdateEnabled()
            ButExQuiz.Focus()
        End If
        FCI.Dispose()
        FCI = Nothing
    End Sub
    Private Sub ButExReset_Click(sender As Object, e As EventArgs) Handles ButExReset.Click
        If MessageBox.Show("Are you sure you want to reset this session?", ProgTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            ' FlashcardsReset works on PublicFile, which matches the selected row; FilePopLine
            ' then rereads that file so the counts show the reset.
            FlashcardsReset(PublicFile)
            FilePopLine(LsvExFile.SelectedItems(0))
        End If
    End Sub
    Private Sub ButExQuiz_Click(sender As Object, e As EventArgs) Handles ButExQuiz.Click
        ' Options are saved before the session check, so they persist even when the user declines
        ' to continue.
        SettingsLocal(0, EnumSettingsLocal.FlashcardsTimerSeconds).Int = UpdOptionsTimerSeconds.Value
        SettingsLocal(0, EnumSettingsLocal.FlashcardsRefOnlyNoSpeech).Bool = ChkHideRef.Checked
        SettingsLocal(0, EnumSettingsLocal.FlashcardsAnswerOnlyAfterShow).Bool = ChkHideAnswer.Checked
        SettingsLocal(0, EnumSettingsLocal.FlashcardsQuoteBeeMode).Bool = ChkQuoteBee.Checked
        SettingsLocal(0, EnumSettingsLocal.FlashcardsShowPromptWhenShown).Bool = ChkShowPrompt.Checked
        ' Select Case True takes the first checked radio; if neither is checked, the stored order
        ' stays unchanged.
        Select Case True
            Case RadOptionsOrderOriginal.Checked
                SettingsLocal(0, EnumSettingsLocal.FlashcardsDefaultOrder).Int = 0
            Case RadOptionsOrderRandom.Checked
                SettingsLocal(0, EnumSettingsLocal.FlashcardsDefaultOrder).Int = 1
        End Select
        SettingsSave(0, SettingsLocalFile, SettingsLocal)
        Dim F As StructFlashcardsInfo = FlashcardsFileInfoRead(PublicFile)
        ' Done equal to Max counts as finished, which includes a file where both are 0; answering
        ' No keeps the dialog open.
        If F.Done = F.Max Then
            If MessageBox.Show("Session complete.  Do you want to reset?", ProgTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                FlashcardsReset(PublicFile)
            Else
                Exit Sub
            End If
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub UpdateEnabled()
        ' The selected count converts to Boolean, so 0 disables and any positive count enables.
        ButExQuiz.Enabled = LsvExFile.SelectedItems.Count
        ButExDelete.Enabled = LsvExFile.SelectedItems.Count
        ButExReset.Enabled = LsvExFile.SelectedItems.Count
    End Sub
    ''' <summary>
    ''' Zeroes the header counters and clears Done and Missed on every card, then writes both back.
    ''' </summary>
    Private Sub FlashcardsReset(File As String)
        Dim FileInfo As StructFlashcardsInfo = FlashcardsFileInfoRead(File)
        FileInfo.Shown = 0
        FileInfo.Done = 0
        FileInfo.Missed = 0
        Dim Card As StructFlashcardsData() = FlashcardsFileDataRead(File)
        For CardIdx = 0 To Card.GetUpperBound(0)
            With Card(CardIdx)
                .Done = False
                .Missed = 0
            End With
        Next
        ' The writes go to the selected row's Tag rather than to File, so the row for File must be
        ' the one selected.
        FlashcardsFileInfoWrite(LsvExFile.SelectedItems(0).Tag, FileInfo, False)
        FlashcardsFileDataWrite(LsvExFile.SelectedItems(0).Tag, Card, -1, False)
    End Sub
    Private Sub FilePop()
        LsvExFile.Items.Clear()
        Dim FI As New DirectoryInfo(PathStudyPro)
        ' Only names ending in a tilde, the trimmed FileDriver value and .cardsdb are matched.
        For Each FileInfo As FileInfo In FI.GetFiles("*" & "~" & FileDriver("", False).Trim & ".cardsdb")
            ' Files that fail SQLiteDbControlCheck are skipped and never appear in the list.
            If SQLiteDbControlCheck(FileDriver("", False), "", FileInfo.FullName, False, False, False, Nothing, "", "") = True Then
                Dim FileInfoFlashcards As StructFlashcardsInfo = FlashcardsFileInfoRead(FileInfo.Name)
                FilePopLine(FilePopAdd(FileInfo.Name, FileInfoFlashcards.Listid))
            End If
        Next
        ' Rows added under the sorter were placed while their sort key was empty.
        LsvExFile.Sort()
        Dim LVI As New ListViewItem
        ' FindItemWithText also searches subitems, so the File column can match; it takes the
        ' first text starting with PublicFile, and if none does, no row is selected.
        If PublicFile <> "" And LsvExFile.Items.Count > 0 Then
            LVI = LsvExFile.FindItemWithText(PublicFile, True, 0)
            If LVI IsNot Nothing Then
                LVI.Selected = True
                LsvExFile.SelectedItems(0).EnsureVisible()
            End If
        Else
            LsvSelect(LsvExFile, 0)
        End If
    End Sub
    Private Function FilePopAdd(File As String, Listid As EnumListid) As ListViewItem
        ' Part 0 of the tilde-separated name is the chapter range and part 1 is the description.
        Dim Arg() As String = Truncate(File, ".", "").Split("~")
        Dim RowItem As ListViewItem = LsvItemAdd(LsvExFile, False, "")
        With RowItem
            .ImageKey = ImageListGetKey(.ImageList, ListidImageKey(Listid))
            '= replaced with colon for readability
            .SubItems("Chapters").Text = StringReplaceAll(Arg(0), "=", ":")
            ' The sort key is built from the raw part, before the = to : replacement.
            .SubItems("ColChaptersSortx").Text = FilePopAddSort(Arg(0))
            .SubItems("Description").Text = Arg(1)
            .SubItems("File").Text = File
            .Tag = File
        End With
        Return RowItem
    End Function
    ''' <summary>
    ''' Refreshes only the Items and Complete columns from the file header, so it can rerun after a
    ''' reset without rebuilding the row.
    ''' </summary>
    Private Sub FilePopLine(Item As ListViewItem)
        Dim File As String = Item.SubItems("File").Text
        Dim FileInfoFlashcards As StructFlashcardsInfo = FlashcardsFileInfoRead(File)
        Item.SubItems("Max").Text = FileInfoFlashcards.Max.ToString
        Item.SubItems("Done").Text = FileInfoFlashcards.Done.ToString
    End Sub
    ''' <summary>
    ''' Builds a key of the form prefix, two-digit number, dash, prefix, two-digit number: for
    ''' Gen1-3 the parts are Gen1 and 3, and the second part has no letters so it borrows Gen,
    ''' giving Gen01-Gen03.
    ''' </summary>
    Private Function FilePopAddSort(Arg As String) As String
        Dim Ary(2) As String
        Dim Idx As Integer = Arg.IndexOf("-")
        ' Without a dash the start part runs to the first space or the end, and the end part is
        ' empty, so Mat12 gives Mat12-Mat00.
        If Idx = -1 Then
            Idx = Arg.IndexOf(" ")
            If Idx = -1 Then Idx = Arg.Length
            Ary(1) = Arg.Substring(0, Idx)
            Ary(2) = String.Empty
        Else
            Ary(1) = Arg.Substring(0, Idx)
            Ary(2) = Arg.Substring(Idx + 1)
        End If
        Dim Num(2) As Integer
        Dim Chars(2) As String
        For ChapterIdx = 1 To 2
            Dim NumLength As Integer = 0
            ' Counts characters back from the end until IsAlpha accepts one, and that count marks
            ' where the number begins.
            For CharIdx = Ary(ChapterIdx).Length To 1 Step -1
                NumLength += 1
                If IsAlpha(Ary(ChapterIdx).Substring(CharIdx - 1, 1), "") Then
                    NumLength -= 1
                    Exit For
                End If
            Next
            ' An empty tail gives Val 0.
            Num(ChapterIdx) = Val(Ary(ChapterIdx).Substring(Ary(ChapterIdx).Length - NumLength))
            ' The prefix is kept only when the number's own text is shorter than the part, so a
            ' purely numeric part such as 3 leaves it unset.
            If Num(ChapterIdx).ToString.Length <> Ary(ChapterIdx).Length Then
                Chars(ChapterIdx) = Ary(ChapterIdx).Substring(0, Ary(ChapterIdx).Length - NumLength)
            End If
        Next
        ' An unset prefix equals String.Empty here, so an end part without letters reuses the
        ' start's prefix.
        If Chars(2) = String.Empty Then Chars(2) = Chars(1)
        ' Two-digit padding keeps 1 to 99 in numeric order under text comparison, so 02 sorts
        ' before 10.
        Return Chars(1) & Num(1).ToString("00") & "-" & Chars(2) & Num(2).ToString("00")
    End Function
End Class
