''' <summary>
''' Lists the items of a chosen list type within the current range and draws the highlighted card of
''' the selected item. Checking a list, or changing the range, runs UpdateResults, which rebuilds
''' the entry view and stores the items in Entrys. Selecting a row reads Entrys by the row's tag and
''' draws the card into the picture box. Clicking text in the picture box shows one shared lookup
''' form.
''' </summary>
Public Class FrmLists

    Private ListidCurrent As ModSt.EnumListid
    Private Entrys() As ModSt.StructEntry
    ''' <summary>
    ''' This single instance is repositioned, shown and activated on every ShowText event.
    ''' </summary>
    Private FrmTextLookup As New FrmText
    Private LocalKeywordOccursHiliteLimit As Integer

    Private Sub FrmLists_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub FrmLists_Load(sender As Object, e As EventArgs) Handles Me.Load
        With Me.Range1
            .ShowBreakdownFromTo = False
            .ShowChaptersMulti = True
            .ShowCustom = True
            .ShowRangeFilter = True
            .Save = True
            .dx = RangeFromSettings(EnumSettingsRangeFileType.Main)
            .Initialize()
        End With
        LocalKeywordOccursHiliteLimit = 4
        Me.Refresh()
        Dim Listids As List(Of ModSt.EnumListid) = ModSt.ListidsForOrgcodex(ModCommon.ModInfo.Orgcodex, False, False, True, True, True, False, False, False)
        ModSt.ListidSellist(Me.LsvExListid, Listids, 0, False)
    End Sub

    Private Sub FrmLists_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Resize calls the selection handler without arguments to redraw the current card at the
        ' new size.
        LsvExEntry_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    Private Sub LsvExListid_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles LsvExListid.ItemChecked
        If Me.LsvExListid.Initialized Then
            ' ListidCurrent follows every toggled item once the view is initialized, even when no
            ' rebuild follows.
            ListidCurrent = CInt(Val(e.Item.Tag))
            ' Results rebuild only when the toggled item became checked and is the only checked
            ' one. Unchecking an item, or checking a second one, leaves the entry list as it is.
            If Me.LsvExListid.Initialized AndAlso (Me.LsvExListid.CheckedItems.Count = 1 And e.Item.Checked) Then
                UpdateResults()
            End If
        End If
    End Sub

    Private Sub LsvExEntry_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LsvExEntry.SelectedIndexChanged
        If Me.LsvExEntry.SelectedItems.Count = 1 Then
            ' The row tag is used as an index into Entrys, so it must match the array filled by
            ' the last UpdateResults.
            Dim Entryx As Integer = CInt(Val(LsvExEntry.SelectedItems(0).Tag))
            Dim DeckData As ModMain.StructDecksCardsData = New ModMain.StructDecksCardsData()
            DeckData.Text = Entrys(Entryx).Text
            DeckData.Locations = Entrys(Entryx).Locations
            DeckData.WordxKey = Entrys(Entryx).WordxKey
            DeckData.Occurs = Entrys(Entryx).Occurs
            DecksCardsShow(Nothing, Me.PictureBoxHiliteText, 1,
             SettingsFonts(0, EnumSettingsFonts.Text).Font.Size, ModMain.EnumDecksCardsMode.List, ListidCurrent, DeckData, False)
        End If
    End Sub

    Private Sub PictureBoxHiliteText_ShowText(StartPosition As FormStartPosition, Location As Point, Refx As Integer) Handles PictureBoxHiliteText.ShowText
        With Me.FrmTextLookup
            .StartPosition = StartPosition
            .Location = Location
            .PublicRefx = Refx
            .Owner = Me.PictureBoxHiliteText.ParentForm
            .Show()
            .Activate()
        End With
    End Sub

    Private Sub Range1_RangeChanged() Handles Range1.RangeChanged
        UpdateResults()
    End Sub

    Private Sub UpdateResults()
        Me.PictureBoxHiliteText.Clear()

        ' Dropping the sorter keeps the refill from being re-sorted as items are added.
        Me.LsvExEntry.ListViewItemSorter = Nothing
        Me.LsvExEntry.Items.Clear()

        Dim Columnx As Integer = 0
        Dim Listid As ModSt.EnumListid = CInt(Val(Me.LsvExListid.CheckedItems(0).Tag))
        Select Case Listid
            Case ModSt.EnumListid.MyStuffItems, ModSt.EnumListid.WordsAlphaForward,
                 ModSt.EnumListid.WordsAlphaReverse, ModSt.EnumListid.WordsPhrase
                ' Only these four list types pass their own enum value as the column index; every
                ' other type uses column 0.
                Columnx = Listid
        End Select
        ModSt.ListidIndexCols(Me.LsvExEntry, Columnx)

        Me.Entrys = ModMain.DecksCardsItemsPop(Me.Range1.dx, Listid, Me.LocalKeywordOccursHiliteLimit)
        ModSt.ListidIndexData(Me.LsvExEntry, Me.Entrys, 0)
        Me.LsvExEntry.Visible = (Me.Entrys IsNot Nothing)
        Me.LabMyStuffEmpty.Visible = (Me.Entrys Is Nothing)
        Me.LnkMyStuff.Visible = False
    End Sub

    Private Sub LnkMyStuff_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LnkMyStuff.LinkClicked
        UpdateResults()
    End Sub

End Class
