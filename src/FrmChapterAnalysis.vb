''' <summary>
''' Shows a checkable list of Textx items on the left and, when one item is checked, builds a
''' grouped analysis list on the right for that item's range. On load it sizes both lists, adds a
''' visible Entry column and a hidden SortX column, and fills the left list through ModSt.TextxPop
''' using a saved index. Checking an item saves its index, then gets the lists chosen by
''' ModInfo.Orgcodex and adds one group per non-empty list. Long entries wrap onto extra rows. Rows
''' are sorted by SortX, and each group header shows its entry count.
''' </summary>
Public Class FrmChapterAnalysis

  Private Sub FrmChapterAnalysis_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    Me.Dispose()
  End Sub

  Private Sub FrmChapterAnalysis_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
    Dim xStructRange As ModSt.StructRange

    Select Case ModInfo.Orgcodex
      Case ModCommon.EnumOrgcodex.BBT, ModCommon.EnumOrgcodex.BBB, ModCommon.EnumOrgcodex.UPCJR,
           ModCommon.EnumOrgcodex.UPCSR, ModCommon.EnumOrgcodex.BQF
        ' For these Orgcodex values the left list is narrowed to 198 pixels, and the analysis list
        ' starts 5 pixels to its right.
        LsvExTextx.Width = 198
        LsvExAnalysis.Left = LsvExTextx.Left + LsvExTextx.Width + 5
    End Select

    LsvExAnalysis.Width = Me.ClientSize.Width - LsvExAnalysis.Left - 5
    LsvExAnalysis.Height = Me.ClientSize.Height - LsvExAnalysis.Top - 5
    LsvExAnalysis.SmallImageList = FrmBitmaps.Iml16x16

    LsvColAdd(LsvExAnalysis, "Entry", "", 275, HorizontalAlignment.Left, "", True)
    LsvColAdd(LsvExAnalysis, "SortX", "", 0, HorizontalAlignment.Left, "", False)
    LsvColWidth(LsvExAnalysis, "Entry", True)

    xStructRange = New ModSt.StructRange

    Select Case ModInfo.Orgcodex
      Case ModCommon.EnumOrgcodex.BBT, ModCommon.EnumOrgcodex.BBB
        xStructRange.FilterSelect = CType(ModSt.SettingsRanges(0, ModSt.EnumSettingsRanges.FilterSelect).Int, ModSt.EnumRangeFilterSelect)
    End Select

    LsvExTextx.Top = LsvExAnalysis.Top
    LsvExTextx.Height = Me.ClientSize.Height - LsvExTextx.Top
    If ForceBreakdownMode Then
      '-----------------------------------------------------------------------------------------------------------------
      'Page count mode, force the selection
      '-----------------------------------------------------------------------------------------------------------------
      ModSt.TextxPop(LsvExTextx, Nothing, xStructRange, ModSt.SettingsRanges(0, ModSt.EnumSettingsRanges.Textx).Int, 0, -1, False, False, False, False)

    Else
      ModSt.TextxPop(LsvExTextx, Nothing, xStructRange, SettingsLocal(0, EnumSettingsLocal.AnalysisTextX).Int, 0, -1, False, True, True, False)

    End If
  End Sub

  Private Sub FrmChapterAnalysis_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize
    LsvColWidth(LsvExAnalysis, "Entry", True)
  End Sub

  Private Sub LsvExTextx_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles LsvExTextx.ItemChecked
    ' Static, so it keeps the index of the last item processed between events.
    Static xIndex As Integer = -1
    Dim xGroupx As ListViewGroup
    Dim xStructRange As ModSt.StructRange
    Dim xListids As List(Of ModSt.EnumListid)

    ' Rebuilds only when exactly one item is checked and it differs from xIndex. Events that leave
    ' zero or several items checked, or that check the same item again, do nothing.
    If LsvExTextx.CheckedItems.Count = 1 AndAlso LsvExTextx.CheckedItems(0).Index <> xIndex Then 'Prevent from firing again
      LsvExAnalysis.Tag = LsvExTextx.CheckedItems(0).Text

      xIndex = LsvExTextx.CheckedItems(0).Index
      UpdateCursor(True, Cursors.WaitCursor)

      SettingsLocal(0, EnumSettingsLocal.AnalysisTextX).Int = LsvExTextx.CheckedItems(0).Index 'Chapter
      SettingsSave(0, SettingsLocalFile, SettingsLocal)

      UpdateMessage(True, EnumMessageAction.ShowUpdate, False)

      Dll.LockWindowUpdate(LsvExAnalysis.Handle)
      LsvExAnalysis.Groups.Clear()
      LsvExAnalysis.Items.Clear()


      xStructRange = ModSt.TextxToRange(LsvExTextx.CheckedItems(0).Tag)

      ' Starts empty so the AG and Else branches can append to it. The first branch replaces it.
      xListids = New List(Of ModSt.EnumListid)

      Select Case ModInfo.Orgcodex
        Case EnumOrgcodex.BBT, EnumOrgcodex.BBB, EnumOrgcodex.UPCJR,
             EnumOrgcodex.UPCSR, EnumOrgcodex.BQF, EnumOrgcodex.FM, EnumOrgcodex.CMA
          xListids = ModSt.ListidsForOrgcodex(ModInfo.Orgcodex, False, False, False, True, True, False, False, False)

        Case EnumOrgcodex.AG
          xListids.AddRange({ModSt.EnumListid.Sections, ModSt.EnumListid.ProperPeople, ModSt.EnumListid.ProperPlaces,
                     ModSt.EnumListid.Parentheticals, ModSt.EnumListid.Exclamations, ModSt.EnumListid.Questions,
                     ModSt.EnumListid.OldTestaments})

        Case Else
          xListids.AddRange({ModSt.EnumListid.ProperPeople, ModSt.EnumListid.ProperPlaces})
      End Select

      For Each xListid As ModSt.EnumListid In xListids
        UpdateProgress(True, xListid - 41, 7, "")

        Dim xList As New List(Of ModSt.StructEntry)

        Select Case xListid

          Case EnumListid.Sections
            xList = ModSt.ListsFindSections(xStructRange)

          Case Else
            xList = ModSt.ChapterAnalysisGet(xStructRange, {xListid}, False)

        End Select

        ' An empty list adds no group, so the None found row is only shown when every list is
        ' empty.
        If xList.Count > 0 Then
          xGroupx = New ListViewGroup(ListidTitle(xListid, True), HorizontalAlignment.Left)
          LsvExAnalysis.Groups.Add(xGroupx)

          For Each xEntry As ModSt.StructEntry In xList
            With ModCommon.LsvItemAdd(LsvExAnalysis)
              .ImageIndex = ImageListGetIndex(FrmBitmaps.Iml16x16, ModSt.ListidImageKey(xListid))
              .Group = xGroupx
              .SubItems("SortX").Text = xEntry.DisplaySort

              ' Joins the text and refs with a dash, then splits the result with ParseByLength at
              ' 100. The first piece becomes this row.
              Dim xLines = ParseByLength(xEntry.TextDisplay & " — " & xEntry.DisplayRefs & " ", 100)
              .Text = xLines(0)

              If xLines.Count > 1 Then
                For xSpot As Integer = 1 To xLines.Count - 1
                  With ModCommon.LsvItemAdd(LsvExAnalysis)
                    .Group = xGroupx

                    ' Extra rows get the parent's key plus a suffix, e.g. "abc~01", "abc~02".
                    ' These sort straight after "abc", and two digits keep them in order up to 99.
                    .SubItems("SortX").Text = xEntry.DisplaySort & "~" & xSpot.ToString("00")
                    .Text = xLines(xSpot)

                  End With
                Next
              End If
            End With
          Next
        End If

      Next

      'Back here the way it was
      '--------------------------
      If LsvExAnalysis.Items.Count = 0 Then
        With ModCommon.LsvItemAdd(LsvExAnalysis)
          .SubItems(0).Text = "None found."
        End With
      Else
        ' The sorter is set only after every row is added, and it sorts on the SortX column.
        LsvExAnalysis.ListViewItemSorter = New ListViewItemComparer(LsvExAnalysis.Columns("SortX").Index)

        For Each xGroup As ListViewGroup In LsvExAnalysis.Groups
          Dim xItemCount As Integer = 0

          For Each xItem As ListViewItem In xGroup.Items
            ' Counts entries, not rows: three entries where one wraps to two rows gives four rows
            ' but a header of "(3)".
            If xItem.ImageIndex >= 0 Then
              xItemCount += 1
            End If
          Next
          xGroup.Header = xGroup.Header & " (" & xItemCount.ToString & ")"
        Next
      End If

      Dll.LockWindowUpdate(IntPtr.Zero)

      ' Clears the progress, message and cursor set before the rebuild.
      UpdateProgress(True, 0, 0, "")
      UpdateMessage(True, EnumMessageAction.ShowReady, False)
      UpdateCursor(True, Cursors.Default)

    End If
  End Sub
End Class
