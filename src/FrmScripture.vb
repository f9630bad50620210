''' <summary>
''' Shows scripture text chosen from a checkable list and lets the user look up tags and search
''' words in it. Load fills the list with TextxPop, preselecting from a saved setting. Checking an
''' item rebuilds the text with StudyTextRtxEx, which also returns the Htags array that MouseMove
''' searches under the pointer. In breakdown mode an item's tag is an index into
''' TextData.Breakdowns. Otherwise the tag is a "~"-separated string whose first field selects
''' chapter or section.
''' </summary>
Friend Class FrmScripture

  Public PublicRange As ModSt.StructRange
  ''' <summary>
  ''' Replaced each time a list item is checked and read on every mouse move; it holds nothing until
  ''' the first check.
  ''' </summary>
  Dim Htags() As ModSt.StructHtag

  ''' <summary>
  ''' Saving the checked item lets the next load reopen it, because Load reads the same settings
  ''' (SettingsRanges(0, EnumSettingsRanges.Textx) in breakdown mode, SettingsGlobal(0, EnumSettingsGlobal.ScriptureTextx) otherwise).
  ''' </summary>
  Private Sub FrmScripture_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    ' Nothing is saved when no item, or more than one item, is checked.
    If LsvExTextx.CheckedItems.Count = 1 Then
      If ForceBreakdownMode Then
        SettingsRanges(0, EnumSettingsRanges.Textx).Int = CInt(Val(LsvExTextx.CheckedItems(0).Tag))
      Else
        ' A tag such as "C~5~12" splits into "C", "5" and "12", and the third field, 12, is
        ' stored; Val turns a non-numeric field into 0.
        Dim Tag() As String = LsvExTextx.CheckedItems(0).Tag.split("~")
        SettingsGlobal(0, EnumSettingsGlobal.ScriptureTextx).Int = CInt(Val(Tag(2)))
      End If
      SettingsSave(0, SettingsGlobalFile, SettingsGlobal)
    End If
    Me.Dispose()
  End Sub

  Private Sub FrmScripture_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    FrmInit(Me, My.Resources.Scripture_16, "Scripture", Nothing, Nothing)
    ' Stretches the text box from its left and top edges to the client area's right and bottom.
    RtxExScripture.Width = ClientSize.Width - RtxExScripture.Left
    RtxExScripture.Height = ClientSize.Height - RtxExScripture.Top
    LsvExTextx.Top = 0
    LsvExTextx.Height = ClientSize.Height
    ' Select Case True runs the first case whose expression is True.
    Select Case True
      Case ForceBreakdownMode
        TextxPop(LsvExTextx, Nothing, Nothing, 0, 0, SettingsRanges(0, EnumSettingsRanges.Textx).Int, False, False, False, False)
        LsvExTextx.Initialized = True
      Case Else
        TextxPop(LsvExTextx, Nothing, Nothing, 0, SettingsGlobal(0, EnumSettingsGlobal.ScriptureTextx).Int, -1, False, True, True, False)
        LsvExTextx.Initialized = True
    End Select
    ' Demo mode removes everything from the first heading of chapter DemoChapterMax + 1 to the
    ' end, lifting ReadOnly so the edit is allowed, then restores the caret.
    If DemoMode Then
      Dim Posi1 As Long = RtxExScripture.SelectionStart
      RtxExScripture.ReadOnly = False
      Dim Posi2 As Long = RtxExScripture.Find(TextData.Chapters(DemoChapterMax + 1).Full)
      RtxExScripture.SelectionStart = CInt(Posi2)
      RtxExScripture.SelectionLength = RtxExScripture.Text.Length
      RtxExScripture.SelectedText = ""
      RtxExScripture.ReadOnly = True
      RtxExScripture.SelectionStart = CInt(Posi1)
    End If
  End Sub

  Private Sub RtxExScripture_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RtxExScripture.MouseMove
    Dim Htagposies() As Integer = HtagRtxFind(RtxExScripture, RtxXySelstart(RtxExScripture, e.X, e.Y), Htags, 1)
    If Htagposies Is Nothing = False Then
      Dim Htagpop As String
      HtagShow(TtpHtag, RtxExScripture, ModRtz.EnumHtagCode.List, ModSt.HtagPop(Htags, Htagposies))
      Htagpop = String.Empty
      ' Joins the text of every tag found at the pointer, separated by ", ", for the status
      ' message.
      For Each posi As Integer In Htagposies
        StringAddDelim(Htagpop, ", ")
        Htagpop &= Htags(posi).Text
      Next
      UpdateMessage(True, Htagpop, False)
    Else
      ' With no tag under the pointer, the tooltip is switched off and the status returns to
      ' ready.
      TtpHtag.Active = False
      TtpHtag.Dispose()
      UpdateMessage(True, EnumMessageAction.ShowReady, False)
    End If
  End Sub

  Private Sub RtxExScripture_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RtxExScripture.MouseUp
    If AdminMode Then ClipboardSetText(RtxExScripture.SelectedText, TextDataFormat.Text)
    If RtxExScripture.SelectionLength > 0 Then
      RtxSelword(RtxExScripture, False)
      ' If RtxSelword leaves no selection, no search is run.
      If RtxExScripture.SelectionLength = 0 Then Exit Sub
      SearchPopup(Me, RtxExScripture, RtxExScripture.SelectedText.ToUpper)
    End If
  End Sub

  Private Sub LsvExTextx_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles LsvExTextx.ItemChecked
    Dim OsisC, OsisS As Integer
    ' Unchecking an item only returns focus to the text.
    If e.Item.Checked Then
      UpdateCursor(True, Cursors.WaitCursor)
      Dim Refxs As New List(Of Integer)
      Select Case True
        Case ForceBreakdownMode
          Dim ListItemIndex As Integer = CInt(Val(LsvExTextx.CheckedItems(0).Tag))
          Dim Breakdown As Integer() = TextData.Breakdowns(ListItemIndex).Refxs.ToArray
          Refxs.AddRange(Breakdown)
        Case Else
          Dim Tag() As String = LsvExTextx.CheckedItems(0).Tag.split("~")
          ' Only one of OsisC and OsisS is set, and the other stays 0. Refxs stays empty on this
          ' path.
          Select Case Tag(0)
            Case "C"
              OsisC = CInt(Val(Tag(1)))
            Case "S"
              OsisS = CInt(Val(Tag(1)))
          End Select
      End Select
      Htags = StudyTextRtxEx(RtxExScripture, OsisC, OsisS, Refxs)
      UpdateCursor(True, Cursors.Default)
    End If
    RtxExScripture.Focus()
  End Sub

End Class
