''' <summary>
''' Lists the card-deck session files found in the study folder, one row each with counts read from
''' that file's info record, and lets the user add, delete or reset a session. FilePop scans the
''' folder, FilePopLine fills one row by splitting the file name on "~", and FilePopAddSort builds a
''' hidden key so ranges sort by number. The list and cards buttons store their choice in PublicTool
''' and close with OK, so the caller then reads PublicFile, PublicTitle and PublicTool.
''' UpdateEnabled must run after any selection change, since every action button needs a selected
''' row.
''' </summary>
Friend Class FrmDecks

    'Public Fields
    Public PublicFile As String
    ''' <summary>
    ''' Set on selection to the Range and Target cells joined by " / ".
    ''' </summary>
    Public PublicTitle As String
    ''' <summary>
    ''' Tells the caller which view to open; it is assigned only just before the form closes with
    ''' OK.
    ''' </summary>
    Public PublicTool As ModMain.EnumTool

    'Form Events
    Private Sub FrmDecks_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'Initialize
        ModCommon.FrmInit(Me, My.Resources.Tool_Decks_16, "",
                          PanBar, ButExClose)

        'Initialize ListView Files
        ModCommon.LsvColAdd(LsvExFile, "Range", "Range", 0, HorizontalAlignment.Left, "", False) : ModCommon.LsvColAdd(LsvExFile, "RangeSortX", "", 0, HorizontalAlignment.Left, "", False)
        ' Range and RangeSortX are added at zero width; RangeSortX stays hidden and only feeds the
        ' sorter.
        ModCommon.LsvColAdd(LsvExFile, "Target", "Target", 100, HorizontalAlignment.Left, "", False) : ModCommon.LsvColAdd(LsvExFile, "Max", "Total", 60, HorizontalAlignment.Right, "", False)
        ModCommon.LsvColAdd(LsvExFile, "Done", "Complete", 60, HorizontalAlignment.Right, "", False) : ModCommon.LsvColAdd(LsvExFile, "Left", "Left", 60, HorizontalAlignment.Right, "", False)
        ModCommon.LsvColAdd(LsvExFile, "Missed", "Missed", 60, HorizontalAlignment.Right, "", False) : ModCommon.LsvColAdd(LsvExFile, "Bookmarked", "BookMrk", 60, HorizontalAlignment.Right, "", False)
        ' Fullname is also zero-width and holds the file name that the other methods read back.
        ModCommon.LsvColAdd(LsvExFile, "Fullname", "", 0, HorizontalAlignment.Left, "", False) : ModCommon.LsvColWidth(LsvExFile, "Range", True)
        LsvExFile.SmallImageList = FrmBitmaps.Iml16x16

        'Checkboxes
        ChkQuoteBee.Visible = ModCommon.OrgcodexIn(ModCommon.EnumOrgcodex.BBT)
        ChkShowPrompt.Visible = ModCommon.OrgcodexIn(ModCommon.EnumOrgcodex.BBT)

        'Buttons Icons
        ButListAll.Image = ModCommon.ImageListGetImage(FrmBitmaps.Iml32x32, "DecksCardsListAll")
        ButListMissed.Image = ModCommon.ImageListGetImage(FrmBitmaps.Iml32x32, "DecksCardsListMissed")
        ButListBookmarked.Image = ModCommon.ImageListGetImage(FrmBitmaps.Iml32x32, "DecksCardsBookmark")
        ButCards.Image = ModCommon.ImageListGetImage(FrmBitmaps.Iml32x32, "DecksCards")

        'Buttons Text
        ButListAll.Text = "List" & vbLf & "All Items"
        ButListMissed.Text = "List" & vbLf & "Missed"
        ButListBookmarked.Text = "List" & vbLf & "Bookmarked"

        'GBX
        UpdOptionsTimerSeconds.Value = ModMain.SettingsLocal(0, ModMain.EnumSettingsLocal.CardsTimerSeconds).Int
        ChkHideRef.Checked = ModMain.SettingsLocal(0, ModMain.EnumSettingsLocal.CardsHideRef).Bool
        ChkHideAnswer.Checked = ModMain.SettingsLocal(0, ModMain.EnumSettingsLocal.CardsHideAnswer).Bool
        ChkQuoteBee.Checked = ModMain.SettingsLocal(0, ModMain.EnumSettingsLocal.CardsQuoteBee).Bool
        ChkShowPrompt.Checked = ModMain.SettingsLocal(0, ModMain.EnumSettingsLocal.CardsShowPrompt).Bool

        'Populates
        FilePop()

        'ListView Set Sorting
        LsvExFile.ListViewItemSorter = New ListViewItemComparer(LsvExFile.Columns("RangeSortX").Index)
        LsvExFile.Sorting = Windows.Forms.SortOrder.Ascending

        'Enables / Disables
        UpdateEnabled()

    End Sub

    'ListView Events
    Private Sub LsvExFile_DoubleClick(sender As Object, e As EventArgs) Handles LsvExFile.DoubleClick
        ' Runs the same path as the Cards button, including its settings save and the
        ' completed-session prompt.
        ButCards_Click(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' When the selection clears, PublicFile and PublicTitle keep the last selected values.
    ''' </summary>
    Private Sub LsvExFile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LsvExFile.SelectedIndexChanged

        'Update Public Fields
        If LsvExFile.SelectedItems.Count <> 0 Then
            PublicFile = LsvExFile.SelectedItems(0).SubItems("Fullname").Text
            PublicTitle = LsvExFile.SelectedItems(0).SubItems("Range").Text & " / " & LsvExFile.SelectedItems(0).SubItems("Target").Text
        End If

        'Update Enabled
        UpdateEnabled()

    End Sub

    'Button Add Exercise
    Private Sub ButExAdd_Click(sender As Object, e As EventArgs) Handles ButExAdd.Click
        Dim FrmA As FrmDecksAdd = FrmDecksAdd
        If FrmA.ShowDialog() = DialogResult.OK Then
            ' FilePop reselects the row matching PublicFile if one is set, otherwise the first
            ' row.
            FilePop() : UpdateEnabled() : ButCards.Focus()
        End If
        FrmA.Dispose() : FrmA = Nothing
    End Sub

    'Button Delete Exercise 
    Private Sub ButExDelete_Click(sender As Object, e As EventArgs) Handles ButExDelete.Click

        Dim StrFile As String
        Dim StrPrompt As String

        ' The row holds only the bare file name, so the study folder path is prefixed before
        ' deleting.
        StrFile = LsvExFile.SelectedItems(0).SubItems("Fullname").Text
        StrPrompt = "Are you sure you want to delete:" & vbLf & StrFile
        If MessageBox.Show(StrPrompt, ModCommon.ProgTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            ModCommon.FileDelete(ModMain.PathStudyPro & "\" & StrFile)
            LsvExFile.SelectedItems(0).Remove()
            ' Selecting the first remaining row fires SelectedIndexChanged, which updates
            ' PublicFile to that row.
            If LsvExFile.Items.Count > 0 Then LsvExFile.Items(0).Selected = True
            UpdateEnabled()
        End If

    End Sub

    'Button Reset Exercise
    Private Sub ButExReset_Click(sender As Object, e As EventArgs) Handles ButExReset.Click

        Dim StrPrompt As String = ("Are you sure you want to reset this session?")
        Dim BlnKeepBookmarks As Boolean

        'Prompt
        If MessageBox.Show(StrPrompt, ModCommon.ProgTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
            Exit Sub
        End If

        'Prompt for BookmarksCount
        If ModMain.DecksCardsFileInfoRead(PublicFile).BookmarkedCount > 0 Then
            If MessageBox.Show("Keep bookmarks?", ModCommon.ProgTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                BlnKeepBookmarks = True
            End If
        End If

        'Reset
        CardsReset(PublicFile, BlnKeepBookmarks)
        ' Rereads the rewritten file so the row shows the zeroed counts.
        FilePopLine(LsvExFile.SelectedItems(0))

    End Sub

    'Button List All
    Private Sub ButListAll_Click(sender As Object, e As EventArgs) Handles ButListAll.Click
        ' The list buttons close without saving the card options, unlike ButCards_Click.
        PublicTool = ModMain.EnumTool.DecksListAll
        DialogResult = DialogResult.OK
        Close()
    End Sub

    'Button List Missed
    Private Sub ButListMissed_Click(sender As Object, e As EventArgs) Handles ButListMissed.Click
        PublicTool = ModMain.EnumTool.DecksListMissed
        DialogResult = DialogResult.OK
        Close()
    End Sub

    'Button List Bookmarked
    Private Sub ButListBookmarked_Click(sender As Object, e As EventArgs) Handles ButListBookmarked.Click
        PublicTool = ModMain.EnumTool.DecksListBookmarked
        DialogResult = DialogResult.OK
        Close()
    End Sub

    'Button Cards
    Private Sub ButCards_Click(sender As Object, e As EventArgs) Handles ButCards.Click

        'Options Speech
        ModMain.SettingsLocal(0, ModMain.EnumSettingsLocal.CardsTimerSeconds).Int = CInt(UpdOptionsTimerSeconds.Value)
        ModMain.SettingsLocal(0, ModMain.EnumSettingsLocal.CardsHideRef).Bool = ChkHideRef.Checked
        ModMain.SettingsLocal(0, ModMain.EnumSettingsLocal.CardsHideAnswer).Bool = ChkHideAnswer.Checked
        ModMain.SettingsLocal(0, ModMain.EnumSettingsLocal.CardsQuoteBee).Bool = ChkQuoteBee.Checked
        ModMain.SettingsLocal(0, ModMain.EnumSettingsLocal.CardsShowPrompt).Bool = ChkShowPrompt.Checked
        ModSettingsFile.SettingsSave(0, ModMain.SettingsLocalFile, ModMain.SettingsLocal)

        'Prompt
        Dim Info As ModMain.StructDecksCardsInfo = ModMain.DecksCardsFileInfoRead(PublicFile)
        Dim MaxDone As Integer = Info.DoneRightCount + Info.DoneWrongCount
        ' Every card has been answered when right plus wrong equals Max, e.g. Max 20 with 15 right
        ' and 5 wrong; declining the reset exits and leaves the form open.
        If MaxDone = Info.Max Then
            If MessageBox.Show("Session complete. Do you want to reset? Bookmarks will be kept.", ModCommon.ProgTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                CardsReset(PublicFile, True)
            Else
                Exit Sub
            End If
        End If

        'Open Cards
        PublicTool = ModMain.EnumTool.DecksCards
        DialogResult = DialogResult.OK
        Close()

    End Sub

    'Button Close
    Private Sub ButExClose_Click(sender As Object, e As EventArgs) Handles ButExClose.Click
        ' Setting DialogResult on a modal form closes it; PublicTool is left unchanged.
        DialogResult = DialogResult.Cancel
    End Sub

    'Update Enabled
    Private Sub UpdateEnabled()
        ' All six action buttons share one rule: enabled only while a row is selected.
        ButExDelete.Enabled = LsvExFile.SelectedItems.Count <> 0
        ButExReset.Enabled = LsvExFile.SelectedItems.Count <> 0
        ButListAll.Enabled = LsvExFile.SelectedItems.Count <> 0
        ButListMissed.Enabled = LsvExFile.SelectedItems.Count <> 0
        ButListBookmarked.Enabled = LsvExFile.SelectedItems.Count <> 0
        ButCards.Enabled = LsvExFile.SelectedItems.Count <> 0
    End Sub

    'Reset
    Private Sub CardsReset(File As String, KeepBookmarks As Boolean)

        'Variables
        Dim CardsInfo As ModMain.StructDecksCardsInfo = ModMain.DecksCardsFileInfoRead(File)
        Dim CardsData() As ModMain.StructDecksCardsData

        'Get Info
        If KeepBookmarks = False Then CardsInfo.BookmarkedCount = 0
        CardsInfo.DoneRightCount = 0
        CardsInfo.DoneWrongCount = 0
        CardsInfo.MissedCount = 0

        'Get Data
        CardsData = ModMain.DecksCardsFileDataRead(File)
        For iCards As Integer = 0 To CardsData.GetUpperBound(0)
            With CardsData(iCards)
                .Status = ModMain.EnumDecksCardsStatus.Pending
                If KeepBookmarks = False Then
                    .Bookmark = False
                End If
            End With
        Next

        'Save To File (we have always at least 1 card)
        ModMain.DecksCardsFileInfoWrite(CStr(LsvExFile.SelectedItems(0).Tag), CardsInfo, False)
        ModMain.DecksCardsFileDataWrite(CStr(LsvExFile.SelectedItems(0).Tag), CardsData, -1, False)

    End Sub

    'ListView Routines
    Private Sub FilePop()

        'Initial Operations
        LsvExFile.Items.Clear()

        Dim DirectoryInfo As New IO.DirectoryInfo(ModMain.PathStudyPro)
        Dim Item As ListViewItem

        'Get all files
        Dim Files() As IO.FileInfo = DirectoryInfo.GetFiles("*~" & ModSt.FileDriver("", False).Trim & ExtensionCards)
        For Each File As IO.FileInfo In Files
            ' A file is listed only if the SQLite control check on it returns True.
            If ModSql.SQLiteDbControlCheck(ModSt.FileDriver("", False), "", File.FullName, False, False, False, Nothing, "", "") = True Then
                Item = ModCommon.LsvItemAdd(LsvExFile, False, "")
                With Item
                    .SubItems("Fullname").Text = (File.Name)
                    FilePopLine(Item)
                End With
            End If
        Next

        'Preset Item
        Item = New ListViewItem
        If PublicFile <> "" And LsvExFile.Items.Count > 0 Then
            ' With includeSubItems True the search also covers the hidden Fullname cell, so the
            ' stored file name can be found.
            Item = LsvExFile.FindItemWithText(PublicFile, True, 0)
            If Item IsNot Nothing Then
                Item.Selected = True : LsvExFile.SelectedItems(0).EnsureVisible()
            End If
        Else
            ' Without a stored file, the first row is selected instead.
            ModCommon.LsvSelect(LsvExFile, 0)
        End If

    End Sub

    Private Sub FilePopLine(Item As ListViewItem)

        'Variables 
        Dim Arg As String = Item.SubItems("Fullname").Text
        ' The name is cut by Truncate at "." and split on "~": part 0 is the range, part 1 the
        ' target.
        Dim ArgSplit() As String = ModCommon.Truncate(Arg, ".", "").Split(CChar("~"))
        Dim Info As ModMain.StructDecksCardsInfo = ModMain.DecksCardsFileInfoRead(Arg)
        Dim DoneCount As Integer = Info.DoneRightCount + Info.DoneWrongCount

        'Add / Edit
        With Item
            .ImageKey = ModCommon.ImageListGetKey(.ImageList, ModSt.ListidImageKey(Info.Listid))
            ' "=" in the range part is shown as ":".
            .SubItems("Range").Text = ModCommon.StringReplaceAll(ArgSplit(0), "=", ":")
            .SubItems("RangeSortX").Text = FilePopAddSort(ArgSplit(0))
            .SubItems("Target").Text = ArgSplit(1)
            .SubItems("Fullname").Text = (Arg)
            .SubItems("Max").Text = Info.Max.ToString
            .SubItems("Done").Text = DoneCount.ToString
            ' Left is Max minus answered, e.g. Max 30 with 10 right and 4 wrong gives Done 14 and
            ' Left 16.
            .SubItems("Left").Text = (Info.Max - DoneCount).ToString()
            ' The Missed column combines wrong answers with the missed count.
            .SubItems("Missed").Text = (Info.DoneWrongCount + Info.MissedCount).ToString()
            .SubItems("Bookmarked").Text = Info.BookmarkedCount.ToString
            .Tag = (Arg)
        End With

    End Sub

    ''' <summary>
    ''' Builds a padded key such as "A01-A15" from a range like "A1-A15" so that text sorting
    ''' follows the numbers.
    ''' </summary>
    Private Function FilePopAddSort(Arg As String) As String

        'Variables
        Dim ArgSplit(2), ArgHead(2) As String
        Dim ArgSplitLen, ArgNumber(2), I As Integer

        'Divide the entry into parts (A01, A15)
        I = Arg.IndexOf("-")
        If I = -1 Then
            I = Arg.IndexOf(" ")
            ' Without a dash, the first part runs to the first space or the end, and the second
            ' part is empty.
            If I = -1 Then I = Arg.Length
            ArgSplit(1) = Arg.Substring(0, I)
            ArgSplit(2) = ""
        Else
            ArgSplit(1) = Arg.Substring(0, I)
            ArgSplit(2) = Arg.Substring(I + 1)
        End If

        'Get only the start of the entry (Ex: "A")
        For I = 1 To 2
            ArgSplitLen = 0
            ' Walks backward over the trailing non-letter characters, stopping at the first
            ' letter; e.g. "A15" gives ArgSplitLen 2.
            For J As Integer = ArgSplit(I).Length To 1 Step -1
                ArgSplitLen += 1
                ' The letter itself was counted, so it is taken back off before leaving.
                If ModCommon.IsAlpha(ArgSplit(I).Substring(J - 1, 1), "") Then ArgSplitLen -= 1 : Exit For
            Next
            'Get only the  end of the entry (Ex: "01")
            ArgNumber(I) = CInt(Val(ArgSplit(I).Substring(ArgSplit(I).Length - ArgSplitLen)))
            'Unless "01" is the total length of the entry, keep the start
            If ArgNumber(I).ToString.Length <> ArgSplit(I).Length Then
                ' The head is the text before the trailing number, "A" for "A15"; a part made only
                ' of digits, such as "12", keeps no head.
                ArgHead(I) = ArgSplit(I).Substring(0, ArgSplit(I).Length - ArgSplitLen)
            End If
        Next

        'Prepare the string to add
        If ArgHead(2) = "" Then ArgHead(2) = ArgHead(1)
        ' Numbers are padded to two digits, so "A2-A5" becomes "A02-A05" and sorts before
        ' "A10-A15"; numbers of 100 or more keep three digits.
        Return ArgHead(1) & ArgNumber(1).ToString("00") & "-" & ArgHead(2) & ArgNumber(2).ToString("00")

    End Function

End Class
