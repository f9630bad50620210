' Lists the deck cards handed over through the public fields, showing each card's bookmark icon,
' entry text and status icon, and lets the user toggle the bookmark or cycle the status with the
' buttons or by clicking the matching column. Each change is written back to PublicFile for that
' card's index only. Selecting a row renders that card into PictureBoxHiliteText, whose ShowText
' event opens the lookup text window. On close, card data is re-read from the file, the deck info
' is recalculated and written, and CardsShowing is cleared. PublicFile, PublicCardsInfo and
' PublicCardsDatas must be set before the form loads.
Partial Class FrmDecksList

#Region " Declarations "
    Public PublicFile As String
    Public PublicTitle As String
    Public PublicCardsInfo As StructDecksCardsInfo
    Public PublicCardsDatas() As StructDecksCardsData
    Private FrmTextLookup As New FrmText
#End Region

#Region " Form"
    Private Sub FrmDecksList_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The data is re-read from the file rather than taken from PublicCardsDatas, so the info
        ' is calculated from what the per-card writes actually saved.
        Dim Datas() As StructDecksCardsData = DecksCardsFileDataRead(PublicFile)
        PublicCardsInfo = DecksCardsInfoCalc(PublicCardsInfo, Datas)
        DecksCardsFileInfoWrite(PublicFile, PublicCardsInfo, False)
        MyBase.Dispose()
        CardsShowing = False
    End Sub

    Private Sub FrmDecksList_Load(sender As Object, e As EventArgs) Handles Me.Load
        FrmInit(Me, My.Resources.Tool_Decks_64, "List Deck", Nothing, Nothing)

        'Initialize listviewex Items
        LsvExItems.SmallImageList = FrmBitmaps.Iml16x16
        LsvExItems.Columns.Clear()
        ' The first column has width 0, so it stays hidden. UpdateItem and the mouse click handler
        ' find columns by the names "Bookmark", "Entry" and "Status", so those names must stay in
        ' step with them.
        LsvColAdd(LsvExItems, "", "", 0, HorizontalAlignment.Left, "", True)
        LsvColAdd(LsvExItems, "Bookmark", "", 17, HorizontalAlignment.Left, "", True)
        LsvColAdd(LsvExItems, "Entry", "", 0, HorizontalAlignment.Left, "", False)
        LsvColAdd(LsvExItems, "Status", "", 17, HorizontalAlignment.Left, "", True)
        LsvColWidth(LsvExItems, "Entry", True)

        'init buttons
        ButStatus.Image = ImageListGetImage(FrmBitmaps.Iml16x16, "DecksCardsStatus")
        ButBookmark.Image = ImageListGetImage(FrmBitmaps.Iml16x16, "DecksCardsBookmark")

        'fill LsvExItems
        For Each CardData As StructDecksCardsData In PublicCardsDatas
            ' Items are added in array order, so the Tag that UpdateItem sets from Item.Index
            ' equals the card's position in PublicCardsDatas.
            UpdateItem(LsvItemAdd(LsvExItems, False, ""), CardData)
        Next

        'display
        Refresh()

        'Select 1st item
        LsvExItems.Items(0).Selected = True
        ' Set here and cleared in FormClosed, so it is true only while the list is open.
        CardsShowing = True
    End Sub

    Private Sub FrmDecksList_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Re-renders the selected card whenever the form is resized.
        LsvExItems_SelectedIndexChanged(Nothing, Nothing)
    End Sub
#End Region

#Region " LsvExItems"
    Private Sub LsvExItems_MouseClick(sender As Object, e As MouseEventArgs) Handles LsvExItems.MouseClick
        If LsvExItems.SelectedItems.Count <> 1 Then Exit Sub

        'which column was clicked
        Dim Col As Integer
        Dim HitT As ListViewHitTestInfo
        Dim Pt As Point
        Pt.X = e.X
        Pt.Y = e.Y
        HitT = LsvExItems.HitTest(Pt)
        ' The column index is the position of the clicked subitem within the row, where 0 is the
        ' hidden first column.
        Col = HitT.Item.SubItems.IndexOf(HitT.SubItem)

        ' Clicking an icon cell does the same as pressing the matching button.
        Select Case (LsvExItems.Columns(Col).Name)
            Case "Bookmark"
                ButBookmark_Click(Nothing, Nothing)
            Case "Status"
                ButStatus_Click(Nothing, Nothing)
        End Select
    End Sub

    Private Sub LsvExItems_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LsvExItems.SelectedIndexChanged
        If LsvExItems.SelectedItems.Count <> 1 Then Exit Sub

        ' The Tag holds the card's array index, as set by UpdateItem.
        Dim Index As Integer = Val(LsvExItems.SelectedItems(0).Tag)
        DecksCardsShow(Nothing, PictureBoxHiliteText, 1, SettingsFonts(0, EnumSettingsFonts.Text).Font.Size, EnumDecksCardsMode.List, EnumListid.None, PublicCardsDatas(Index), False)
    End Sub

    Private Sub PictureBoxHiliteText_ShowText(StartPosition As FormStartPosition, Location As Point, Refx As Integer) Handles PictureBoxHiliteText.ShowText
        With FrmTextLookup
            ' A single FrmTextLookup instance is reused; each event only moves it, sets its
            ' reference and shows it again.
            .StartPosition = StartPosition
            .Location = Location
            .PublicRefx = Refx
            .Owner = PictureBoxHiliteText.ParentForm
            .Show()
            .Activate()
        End With
    End Sub

    Private Sub ButStatus_Click(sender As Object, e As EventArgs) Handles ButStatus.Click
        If LsvExItems.SelectedItems.Count <> 1 Then Exit Sub

        Dim Index As Integer = Val(LsvExItems.SelectedItems(0).Tag)
        PublicCardsDatas(Index).Status += 1
        ' Steps to the next status and wraps past the last one. For example, if the enum has four
        ' names, status 3 becomes 4, which exceeds 3, so it resets to Pending.
        If PublicCardsDatas(Index).Status > [Enum].GetNames(GetType(EnumDecksCardsStatus)).Length - 1 Then
            PublicCardsDatas(Index).Status = EnumDecksCardsStatus.Pending
        End If

        ' Redraws the row first, then saves only the card at this index.
        UpdateItem(LsvExItems.SelectedItems(0), PublicCardsDatas(Index))

        'update card new status
        DecksCardsFileDataWrite(PublicFile, PublicCardsDatas, Index, False)
    End Sub

    Private Sub ButBookmark_Click(sender As Object, e As EventArgs) Handles ButBookmark.Click
        If LsvExItems.SelectedItems.Count <> 1 Then Exit Sub

        Dim Index As Integer = Val(LsvExItems.SelectedItems(0).Tag)
        ' Flips the bookmark; like the status change, it is saved straight away.
        PublicCardsDatas(Index).Bookmark = Not PublicCardsDatas(Index).Bookmark

        UpdateItem(LsvExItems.SelectedItems(0), PublicCardsDatas(Index))

        'update card new status
        DecksCardsFileDataWrite(PublicFile, PublicCardsDatas, Index, False)
    End Sub

    ''' <summary>
    ''' Fills each named column with text or an image key for the card; columns with no matching
    ''' name, such as the hidden first one, get nothing.
    ''' </summary>
    Private Sub UpdateItem(Item As ListViewItem, CardsData As StructDecksCardsData)
        With Item
            'insert data
            For Each Col As ColumnHeader In LsvExItems.Columns
                Dim Text As String = String.Empty
                Dim Key As String = String.Empty
                Select Case Col.Name
                    Case "Bookmark"
                        If CardsData.Bookmark Then
                            Key = "DecksCardsBookmark"
                        Else
                            Key = "DecksCardsBookmarkNone"
                        End If
                    Case "Entry"
                        Text = CardsData.Text
                    Case "Status"
                        Select Case CardsData.Status
                            Case EnumDecksCardsStatus.Pending
                                Key = "DecksCardsStatusPending"
                            Case EnumDecksCardsStatus.Missed
                                Key = "DecksCardsStatusMissed"
                            Case EnumDecksCardsStatus.DoneRight
                                Key = "DecksCardsStatusDoneRight"
                            Case EnumDecksCardsStatus.DoneWrong
                                Key = "DecksCardsStatusDoneWrong"
                        End Select
                End Select

                ' A subitem is written only when there is something to show, so an entry with
                ' empty text leaves the cell as it was.
                If Text <> "" Or Key <> "" Then LsvSubitem(Item, Col.Name, Text, Key)
            Next

            'tag
            .Tag = Item.Index
        End With
    End Sub
#End Region

#Region " Implementing"
    Private Sub UpdateResults()
        ' Clears the rendered card, removes the list's sorter and then empties the list.
        PictureBoxHiliteText.Clear()
        LsvExItems.ListViewItemSorter = Nothing
        LsvExItems.Items.Clear()
    End Sub
#End Region

End Class
