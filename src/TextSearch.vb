' A search panel: typed text or a picked list fills a results ListView, and selecting rows there
' renders the matching verses into RtxExSearch. Callers set Style (and optionally Range,
' RefUnderlineFlag) and then call Initialize once; it lays out the controls and builds the combo
' and columns, and until it finishes, Search and the out-of-range checkbox do nothing.
' SearchResults picks one of the SearchResults* fillers from the combo and the text's form. A
' selection change runs SearchProcess, which collects entries and passes them to SearchDisplay.
' The fields HoldRange, HoldShowOutOfRange and HoldStyle carry state between these stages, and
' mouse-up parses any "[...]" reference under the caret into SearchRefxFromRef before raising
' RtxMouseUp.
Option Explicit On

Imports StudyPro.ModSt
Imports StudyPro.ModRtz
Imports System.Data.SQLite

Friend Class TextSearch

   ''' <summary>
   ''' Raised at the end of every mouse-up in RtxExSearch, after HoldSearchRefxFromRef has been
   ''' recomputed, so handlers can read SearchRefxFromRef straight away.
   ''' </summary>
   Public Event RtxMouseUp()

   ''' <summary>
   ''' When True, selection changes in the results list are ignored and no verses are rendered.
   ''' </summary>
   Private BypassSearch As Boolean
   ''' <summary>
   ''' Set only after SearchStart has run, so the Checked change that the Popup layout makes to the
   ''' out-of-range box neither saves settings nor searches.
   ''' </summary>
   Private HoldInitialized As Boolean
   ''' <summary>
   ''' Mirrors ChkShowOutOfRange; when True, SearchProcess and SearchResultsLists drop HoldRange and
   ''' work with a default StructRange instead.
   ''' </summary>
   Private HoldShowOutOfRange As Boolean
   Private Fontsize As Single
   Private HoldKey As String
   Private HoldRefUnderlineFlag As Boolean
   ''' <summary>
   ''' Chooses the layout in Initialize, whether the parent caption is updated, and (when Popup)
   ''' forces concordance display.
   ''' </summary>
   Private HoldStyle As ModSearch.EnumSearchStyle
   ''' <summary>
   ''' Filter range for searching and display. Initialize and Range1_RangeChanged overwrite it with
   ''' Range1.dx, so a value set through Range before Initialize does not survive it.
   ''' </summary>
   Private HoldRange As StructRange
   ''' <summary>
   ''' Refx parsed from a bracketed reference under the caret on mouse-up; 0 when there is a
   ''' selection or no enclosing brackets.
   ''' </summary>
   Private HoldSearchRefxFromRef As Integer
   Private HoldSearchSelstart As Integer
   Private HoldSearchSellength As Integer
   Private HoldEntrys() As StructEntry

   Public ReadOnly Property RefxOfSelection() As Integer
      Get
         ' Computed afresh on every read from a copy of RtxExSearch; returns 0 when no reference
         ' is found.
         Return RefxOfSelectionGet()
      End Get
   End Property

   Public ReadOnly Property EditedSelectedText(ByVal AllowMultipleVerses As Boolean) As String
      Get
         ' Reading this can move the selection in RtxExSearch and can show a message box, so it is
         ' not a side-effect-free getter.
         Return EditedSelectedTextGet(AllowMultipleVerses)
      End Get
   End Property

   Public Property RefUnderlineFlag() As Boolean
      Get
         Return HoldRefUnderlineFlag
      End Get
      Set(ByVal Flag As Boolean)
         HoldRefUnderlineFlag = Flag
      End Set
   End Property

   Public Property Style() As ModSearch.EnumSearchStyle
      Get
         Return HoldStyle
      End Get
      Set(ByVal SearchStyle As ModSearch.EnumSearchStyle)
         HoldStyle = SearchStyle
      End Set
   End Property

   Public WriteOnly Property Key() As String
      Set(ByVal KeyValue As String)
         HoldKey = KeyValue
         ' An empty key is ignored and leaves the current results untouched.
         If HoldKey = "" Then Exit Property
         ' Upper-cased to match what TxtSearch_KeyPress produces for typed input.
         TxtSearch.Text = HoldKey.ToUpper()
         HoldKey = String.Empty
         SearchResults(HoldStyle)
         ' Selecting the first row raises SelectedIndexChanged, which runs SearchProcess and
         ' renders the verses for that row.
         If LsvExResults.Items.Count > 0 Then LsvExResults.Items(0).Selected = True
      End Set
   End Property

   Public WriteOnly Property Range() As StructRange
      Set(ByVal RangeValue As StructRange)
         HoldRange = RangeValue
      End Set
   End Property

   Public WriteOnly Property ShowOutOfRange() As Boolean
      Set(ByVal Value As Boolean)
         ' Only stores the flag; it neither ticks the checkbox nor reruns the search.
         HoldShowOutOfRange = Value
      End Set
   End Property

   Public ReadOnly Property SearchRefxFromRef() As Integer
      Get
         Return HoldSearchRefxFromRef
      End Get
   End Property

   Public ReadOnly Property SearchSelstart() As Integer
      Get
         Return HoldSearchSelstart
      End Get
   End Property

   Public ReadOnly Property SearchSellength() As Integer
      Get
         Return HoldSearchSellength
      End Get
   End Property
   ''' <summary>
   ''' Must run once, after Style is set. It arranges the controls for the style, loads
   ''' auto-complete words, builds the list combo and columns, and then enables searching.
   ''' </summary>
   Public Sub Initialize()
      Dim bKeywords() As String

      With Me.LsvExResults
         .HideSelection = True
         .Initialized = True
         ' Swaps the typeface but keeps the current size.
         .Font = New System.Drawing.Font("Arial", .Font.Size)
      End With

      Select Case HoldStyle
         Case ModSearch.EnumSearchStyle.Full
            If Me.GbxRange.Visible = True Then
               With Me.Range1
                  .ShowChaptersMulti = True
                  .ShowCustom = True
                  ' The range filter is shown or hidden by the Orgcodex check. When shown, the
                  ' group box grows to fit Range1, and PanSearch moves 5 pixels below it and
                  ' stretches to the client bottom less 1 pixel.
                  .ShowRangeFilter = ModCommon.OrgcodexNotIn(New ModCommon.EnumOrgcodex() {ModCommon.EnumOrgcodex.TORTARIA, ModCommon.EnumOrgcodex.ZALDANIA})
                  If .ShowRangeFilter = True Then
                     Me.GbxRange.Height = .Top + .Height + 5
                     Me.PanSearch.Top = Me.GbxRange.Top + Me.GbxRange.Height + 5
                     Me.PanSearch.Height = (Me.ClientSize.Height - Me.PanSearch.Top) - 1
                  End If
                  .Save = True
                  ' Range1 starts from the saved main range; HoldRange is copied from Range1.dx
                  ' further down.
                  .dx = RangeFromSettings(EnumSettingsRangeFileType.Main)
                  .Initialize()
               End With
            End If
            Me.Fontsize = SettingsFonts(EnumSettingsFontTables.TextSearch, EnumSettingsFonts.OutlineTextPrimary).Font.Size
            Me.ChkShowOutOfRange.Visible = True
            Me.RtxExSearch.Location = New Point(223, 25)
            Me.RadStyleFullverse.Visible = True
            Me.RadStyleConcordance.Visible = True
         Case ModSearch.EnumSearchStyle.Compact 'search display
            Me.Fontsize = 12
            Me.ChkShowOutOfRange.Visible = True
            Me.GbxRange.Visible = False
            Me.PanSearch.Location = New Point(0, 0)
            Me.PanSearch.Height = Me.Height - Me.PanSearch.Top
            Me.LsvExResults.Height = PanSearch.Height - Me.LsvExResults.Top
            Me.RtxExSearch.Location = New Point(223, 20)
            Dim Bottom As Integer = Me.LsvExResults.Top + Me.LsvExResults.Height
            ' Stretches the verse box so its bottom lines up with the bottom of the results list.
            Me.RtxExSearch.Height = Bottom - Me.RtxExSearch.Top
            Me.RadStyleFullverse.Visible = True
            Me.RadStyleConcordance.Visible = True
         Case ModSearch.EnumSearchStyle.Popup
            Me.Fontsize = 12
            Const TopGap As Integer = 26
            ' Shifting the table up by TopGap and enlarging it by the same amount pushes its top
            ' 26 pixels above the client area. For a 300-pixel-high client, the table sits at y =
            ' -26 with height 326, so its bottom still meets the client bottom.
            Me.TableLayoutPanel1.Location = New Point(0, -1 * TopGap)
            Me.TableLayoutPanel1.Size = New Size(Me.ClientSize.Width, Me.ClientSize.Height + TopGap)
            Me.GbxRange.Visible = False
            Me.PanSearch.Visible = False
            Me.RadStyleFullverse.Visible = False
            Me.RadStyleConcordance.Visible = False
            Me.ChkShowOutOfRange.Visible = False
            ' The handler ignores this assignment because HoldInitialized is still False, and the
            ' saved setting applied at the end of Initialize replaces it for every style.
            Me.ChkShowOutOfRange.Checked = True
            Me.LnkLabSearch.Visible = False
      End Select

      ' Index 0 of Wordxs is skipped. With an upper bound of 5, the array is sized 0..4 and
      ' receives Wordxs(1)..Wordxs(5).
      ReDim bKeywords(TextData.Wordxs.GetUpperBound(0) - 1)
      For bWordx = 1 To TextData.Wordxs.GetUpperBound(0)
         bKeywords(bWordx - 1) = TextData.Wordxs(bWordx).Word
      Next
      Me.TxtSearch.AutoCompleteCustomSource.AddRange(bKeywords)

      ' Taken from Range1 for every style, including those where the range group box is hidden.
      Me.HoldRange = Me.Range1.dx

      SearchStart()
      Me.HoldInitialized = True

      ' Runs after HoldInitialized is True, so if the saved value differs from the current one,
      ' the handler saves settings and reruns the search.
      Me.ChkShowOutOfRange.Checked = ModSettings.SettingsGlobal(EnumSettingsGlobalTables.Search, EnumSettingsGlobal.ShowOutOfRange).Bool

   End Sub

   Public Sub Search()
      ' A no-op until Initialize has completed.
      If HoldInitialized = False Then Exit Sub
      SearchResults(HoldStyle)
   End Sub

   Private Sub LsvExResults_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LsvExResults.SelectedIndexChanged
      If BypassSearch = True Then Exit Sub
      ' Fires once per selection change; with MultiSelect on, a multi-row pick can render several
      ' times.
      SearchProcess()
   End Sub

   Private Sub RadStyle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadStyleFullverse.CheckedChanged, RadStyleConcordance.CheckedChanged
      ' Fires on both the unchecked and the newly checked button, but only the checked one
      ' re-renders, so each switch renders once. SearchProcess exits when no row is selected.
      If sender.Checked Then SearchProcess()
   End Sub

   Private Sub ChkShowOutOfRange_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkShowOutOfRange.CheckedChanged
      If Me.HoldInitialized = False Then Exit Sub
      ' The field, the global setting and the settings file are all updated before the list is
      ' refilled.
      Me.HoldShowOutOfRange = Me.ChkShowOutOfRange.Checked
      ModSettings.SettingsGlobal(EnumSettingsGlobalTables.Search, EnumSettingsGlobal.ShowOutOfRange).Bool = Me.ChkShowOutOfRange.Checked
      ModSettingsFile.SettingsSave(EnumSettingFiles.Global, ModSettings.SettingsGlobalFile, ModSettings.SettingsGlobal)
      SearchResults(HoldStyle)
   End Sub

   Private Sub LnkLabSearch_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LnkLabSearch.LinkClicked
      Dim SearchKey As String = Me.RtxExSearch.SelectedText.Trim
      If SearchKey = "" Then
         MessageBox.Show("Select some text to search.", ModCommon.ProgTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      Else
         ' The highlighted verse text is searched in a separate popup, parented to this control's
         ' form.
         ModSearch.SearchPopup(Me.ParentForm, Me.RtxExSearch, SearchKey)
      End If
   End Sub

   Private Sub TxtSearch_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtSearch.GotFocus
      Dim bTxt As TextBox = DirectCast(sender, TextBox)
      ' Only when nothing is already selected, so a selection made by the user survives
      ' refocusing.
      If bTxt.SelectionLength = 0 Then TxtSelect(bTxt)
   End Sub

   Private Sub TxtSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtSearch.KeyDown
      If e.KeyCode <> Keys.Enter Then Exit Sub
      ' Index 0 is the "->" text-search entry. Its change handler ignores indexes 0 and below, so
      ' this does not start a second search.
      Me.CbiSearch.SelectedIndex = 0
      ' Stops the Enter keystroke from going on to the text box after the search has been started
      ' here.
      e.SuppressKeyPress = True
      SearchResults(HoldStyle)
   End Sub

   Private Sub TxtSearch_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtSearch.KeyPress
      ' Typed letters are upper-cased. Only letters, digits and the characters that the search
      ' syntax uses pass: "*" for wildcards, "&" for all-words, space, hyphen, apostrophe and
      ' Backspace. All others are dropped.
      e.KeyChar = CChar(e.KeyChar.ToString.ToUpper)
      Select Case e.KeyChar
         Case CChar("A") To CChar("Z"), CChar("0") To CChar("9"), CChar("-"), CChar("*"), CChar(" "), CChar("'"), CChar("&"), ChrW(Keys.Back)
         Case Else
            e.Handled = True
      End Select
   End Sub

   Private Sub CbiSearch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CbiSearch.SelectedIndexChanged
      ' Index 0 is the "->" placeholder that SearchStart adds; picking any real list starts a list
      ' search.
      If Me.CbiSearch.SelectedIndex <= 0 Then Exit Sub
      SearchResults(HoldStyle)
   End Sub

   Private Sub Range1_RangeChanged() Handles Range1.RangeChanged
      Me.HoldRange = Me.Range1.dx
      ' With an empty text box, a range change only updates HoldRange and runs no search.
      If Me.TxtSearch.Text = "" Then Exit Sub
      SearchResults(HoldStyle)
   End Sub

   ''' <summary>
   ''' Works on a copy of the RTF so that the visible box's caret is untouched. Example: with "[" at
   ''' 10, "]" at 18 and the caret at 14, characters 10..18 are taken, brackets trimmed, and the
   ''' result converted by RefRefx. With the caret at 20, the refx stays 0.
   ''' </summary>
   Private Sub RtxExSearch_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RtxExSearch.MouseUp
      Dim bRef As String
      Dim bStart As Integer, bPos As Integer
      Dim bWork As RichTextBoxEx

      Me.HoldSearchRefxFromRef = 0
      If Me.RtxExSearch.SelectionLength = 0 Then
         bWork = New RichTextBoxEx
         With bWork
            .Rtf = Me.RtxExSearch.Rtf
            .SelectionStart = Me.RtxExSearch.SelectionStart
         End With

         ' Searches backward from the caret, so the nearest "[" at or before it is found.
         bStart = bWork.Text.LastIndexOf("[", bWork.SelectionStart)
         If bStart >= 0 Then
            bPos = bWork.Text.IndexOf("]", bStart)
            If bPos >= 0 Then
               If bWork.SelectionStart >= bStart And bWork.SelectionStart <= bPos Then
                  bRef = bWork.Text.Substring(bStart, bPos - bStart + 1)
                  Me.HoldSearchRefxFromRef = RefRefx(bRef.Trim(New Char() {"["c, "]"c}))
               End If
            End If
         End If
      End If

      RaiseEvent RtxMouseUp()
   End Sub

   '==========================================================================================

   Private Sub SearchStart()
      Me.CbiSearch.ImageList = FrmBitmaps.Iml16x16
      ' Item 0 carries ItemData 0. SearchProcess maps that value into its "0 To Topics" keyword
      ' branch, and SearchResults treats index 0 as "no list picked".
      Me.CbiSearch.Items.Add(New ImageComboBoxItem("->", -1, 0, ""))
      Dim bfListids As List(Of EnumListid)
      ' Which lists appear depends on the Orgcodex; CYRAREX and QUANENIX also pass AdminMode
      ' through.
      Select Case ModCommon.ModInfo.Orgcodex
         Case ModCommon.EnumOrgcodex.CYRAREX, ModCommon.EnumOrgcodex.QUANENIX
            bfListids = ListidsForOrgcodex(ModCommon.ModInfo.Orgcodex, False, ModCommon.AdminMode, ModCommon.AdminMode, True, True, False, False, False)
         Case ModCommon.EnumOrgcodex.FM
            bfListids = ListidsForOrgcodex(ModCommon.ModInfo.Orgcodex, True, False, True, True, True, False, False, False)
         Case ModCommon.EnumOrgcodex.MILEDEX
            bfListids = ListidsForOrgcodex(ModCommon.ModInfo.Orgcodex, False, False, True, True, True, False, False, False)
         Case Else
            bfListids = ListidsForOrgcodex(ModCommon.ModInfo.Orgcodex, False, False, True, True, True, False, False, False)
      End Select
      For Each bListid In bfListids
         Me.CbiSearch.Items.Add(New ImageComboBoxItem(ModSt.ListidTitle(bListid, True), ModCommon.ImageListGetIndex(FrmBitmaps.Iml16x16, ModSt.ListidImageKey(bListid)), CInt(bListid), ""))
      Next
      Me.CbiSearch.SelectedIndex = 0

      ' Columns are looked up by these names elsewhere. Entry and Chapterx start at width 0 and
      ' Entry is then auto-sized, while Chapterx stays hidden as a row-type marker.
      ModCommon.LsvColAdd(Me.LsvExResults, ("Entry"), "", 0, HorizontalAlignment.Left, "", False)
      ModCommon.LsvColAdd(Me.LsvExResults, ("Chapterx"), "", 0, HorizontalAlignment.Left, "", False)
      ModCommon.LsvColAdd(Me.LsvExResults, ("Occurs"), "", 36, HorizontalAlignment.Right, "", False)
      ModCommon.LsvColWidth(Me.LsvExResults, ("Entry"), True)

      If Not Me.RadStyleFullverse Is Nothing Then
         ' Setting Checked raises RadStyle_CheckedChanged, but SearchProcess exits because no
         ' result row is selected yet.
         If ModSettings.SettingsGlobal(EnumSettingsGlobalTables.Search, EnumSettingsGlobal.TextTypeFullVerse).Bool = True Then
            Me.RadStyleFullverse.Checked = True
         Else
            Me.RadStyleConcordance.Checked = True
         End If

         Me.RadStyleFullverse.ImageList = FrmBitmaps.Iml16x16
         Me.RadStyleFullverse.Image = ModCommon.ImageListGetImage(FrmBitmaps.Iml16x16, "SearchFullVerse1")
         Me.RadStyleConcordance.ImageList = FrmBitmaps.Iml16x16
         Me.RadStyleConcordance.Image = ModCommon.ImageListGetImage(FrmBitmaps.Iml16x16, "SearchFullVerse0")
      End If
   End Sub

   ''' <summary>
   ''' Builds the entries for every selected result row and renders them all in one call. A row with
   ''' Chapterx &gt; 0 is a chapter row from SearchResultsNormal; it limits the range to that
   ''' chapter and uses row 0's Entry text, which holds the typed query, as its key.
   ''' </summary>
   Private Sub SearchProcess()
      Dim bCbi As ImageComboBoxItem
      Dim bListid As EnumListid
      Dim bfEntry As List(Of StructEntry)
      Dim bEntrys() As StructEntry
      If Me.LsvExResults.SelectedItems.Count <= 0 Then Exit Sub
      Me.RtxExSearch.Clear()
      bCbi = DirectCast(Me.CbiSearch.SelectedItem, ImageComboBoxItem)
      ' ItemData is the list id; the "->" item yields 0.
      bListid = CType(bCbi.ItemData, EnumListid)
      bfEntry = New List(Of StructEntry)
      For Each bLsi As ListViewItem In Me.LsvExResults.SelectedItems
         Dim bKey As String = bLsi.SubItems("Entry").Text
         Dim bChapterx As Integer = CInt(Val(bLsi.SubItems("Chapterx").Text))
         Dim bRange As New StructRange
         Select Case True
            Case bChapterx > 0
               bRange.Type = EnumRangeType.Chapters
               bRange.Chapters = bChapterx.ToString
               bKey = Me.LsvExResults.Items(0).SubItems("Entry").Text
            ' For rows other than chapter rows, a default StructRange is kept when out-of-range
            ' results are shown, and HoldRange is used otherwise.
            Case Not HoldShowOutOfRange
               bRange = Me.HoldRange
         End Select
         Select Case bListid
            ' Text searches (id 0) and ids up to Topics are resolved through keyword searching;
            ' any other list is read from the list table by key.
            Case 0 To EnumListid.Topics
               Dim bKeywords As List(Of String)
               If bKey <> "" Then
                  ' An "&" query means all-words search. It switches to full-verse display, which
                  ' can raise CheckedChanged and re-enter SearchProcess. It takes its keywords
                  ' from TxtSearch rather than from the row text.
                  If bKey.Contains("&") = True Then
                     Me.RadStyleFullverse.Checked = True
                     bKeywords = ModSearch.SearchKeyValidate(Me.TxtSearch, HoldStyle)
                     bfEntry = ModSearch.SearchAllTheWords(bRange, bKeywords)
                  Else
                     bfEntry = ModSt.SearchKeyEntry(bRange, bKey, False, Nothing, True)
                  End If
               End If
            Case Else
               bEntrys = ModSt.ManlistDbread(bRange, New EnumListid() {bListid}, EnumSortOrder.Chrono, 0, 0, 0, bKey, False, True, False, False, False)
               ' ManlistDbread can return Nothing, which is skipped.
               If bEntrys Is Nothing = False Then bfEntry.AddRange(bEntrys)
         End Select
      Next
      SearchDisplay(bfEntry.ToArray)
   End Sub

   Private Sub SearchDisplay(ByVal Entrys() As StructEntry)
      Dim bTextTypeFullverse As Boolean
      Dim bHiliteStyle As EnumHiliteStyle
      Dim bCommentaryMultipleVerses As Boolean

      ' Popup always renders concordance style, whatever the radio buttons say. The choice is
      ' stored in the in-memory settings but not written to file here.
      bTextTypeFullverse = Me.RadStyleFullverse.Checked And Me.HoldStyle <> ModSearch.EnumSearchStyle.Popup
      ModSettings.SettingsGlobal(EnumSettingsGlobalTables.Search, EnumSettingsGlobal.TextTypeFullVerse).Bool = bTextTypeFullverse
      bHiliteStyle = New EnumHiliteStyle
      If bTextTypeFullverse = True Then
         bHiliteStyle = EnumHiliteStyle.KeywordsSquareInverse
      Else
         bHiliteStyle = EnumHiliteStyle.ConcordanceDot
      End If
      ' Always False on this path.
      bCommentaryMultipleVerses = False

      RtxDisplay(Me.RtxExSearch, Me.HoldRange, Entrys, bTextTypeFullverse, True, bCommentaryMultipleVerses, Me.HoldShowOutOfRange, Me.HoldRefUnderlineFlag, False, bHiliteStyle, Me.Fontsize)
   End Sub

   ''' <summary>
   ''' Clears the list and the verse box, freezes list redraw, then fills the list by the first rule
   ''' that matches. Example: a picked list wins. "G*" is a word wildcard. "12X" lists words
   ''' occurring 12 times. "GOD *" (it has a space) and "GOD &amp; MAN" go to the keyword branch.
   ''' </summary>
   Private Sub SearchResults(ByVal SearchStyle As ModSearch.EnumSearchStyle)
      Dim bKeywords As List(Of String)
      ModCommon.UpdateMessage(True, CStr(ModCommon.EnumMessage.Search), False)
      Select Case HoldStyle
         ' Full and Compact add the query text to the parent's caption after a colon; Popup leaves
         ' the caption alone.
         Case ModSearch.EnumSearchStyle.Full, ModSearch.EnumSearchStyle.Compact : Me.Parent.Text = ModCommon.Truncate(Me.Parent.Text, ":", "") + ": " + Me.TxtSearch.Text
      End Select
      With Me.LsvExResults
         .Items.Clear()
         .Sorting = SortOrder.None
         .Refresh()
      End With
      With Me.RtxExSearch
         .Clear()
         .Tag = String.Empty
         .Refresh()
      End With
      ' Redraw of the results list is frozen until the matching LockWindowUpdate(IntPtr.Zero) at
      ' the end. The Win32 call locks only one window at a time, so the release must follow.
      ModCommon.Dll.LockWindowUpdate(Me.LsvExResults.Handle)
      Me.LsvExResults.MultiSelect = True

      Select Case True
         Case Me.CbiSearch.SelectedIndex > 0 'list search
            Me.TxtSearch.Text = String.Empty
            Dim bCbi As ImageComboBoxItem = DirectCast(Me.CbiSearch.SelectedItem, ImageComboBoxItem)
            Dim bListid As EnumListid = CType(bCbi.ItemData, EnumListid)
            ' The literal 0s go to ByRef parameters, so VB passes temporaries and the counts are
            ' discarded.
            SearchResultsLists(Me.LsvExResults, bListid, Me.HoldRange, 0, 0)
            ModCommon.UpdateMessage(True, CStr(ModCommon.EnumMessage.Ready), False)
         Case Me.TxtSearch.Text.Contains("*") And Not Me.TxtSearch.Text.Contains(" ") 'keys starting with search pattern
            SearchResultsWordWildcard(Me.LsvExResults, Me.TxtSearch.Text, Me.HoldRange, 0, 0)
            ModCommon.UpdateMessage(True, CStr(Me.LsvExResults.Items.Count) + " word matches.", False)
         ' Val("12X") is 12, so words occurring exactly 12 times are listed. "X" gives 0 and "0X"
         ' also fails the test, so both fall through to the keyword branch.
         Case Val(Me.TxtSearch.Text) > 0 And Me.TxtSearch.Text.EndsWith("X") 'occurrences order
            SearchResultsOccurs(Me.LsvExResults, CInt(Val(Me.TxtSearch.Text)), Me.HoldRange, 0, 0)
         Case Else 'keywords/concordance
            bKeywords = ModSearch.SearchKeyValidate(Me.TxtSearch, SearchStyle)
            ' When no keywords validate, nothing is listed and the status message is left at the
            ' search message.
            If bKeywords.Count > 0 Then
               Dim bDescrip As String = String.Empty
               Dim bRangeIn, bRangeOut As Integer
               Select Case True
                  Case Me.TxtSearch.Text.IndexOf("*") >= 0
                     SearchResultsPhraseWildcard(Me.LsvExResults, Me.TxtSearch.Text, Me.HoldRange, Me.ChkShowOutOfRange.Checked, bRangeIn, bRangeOut)
                     bDescrip = CStr(Me.LsvExResults.Items.Count) + " phrases in "
                  Case Else
                     SearchResultsNormal(Me.LsvExResults, Me.TxtSearch.Text, bKeywords, Me.HoldRange, bRangeIn, bRangeOut)
               End Select
               ' Example: 15 in range and 3 out gives "15 verses (3 out of range)"; a phrase
               ' search with 4 rows gives "4 phrases in 15 verses (…)". Zero in both gives "None
               ' found".
               bDescrip += bRangeIn.ToString & " verses"
               Select Case True
                  Case bRangeIn = 0 And bRangeOut = 0
                     bDescrip = "None found"
                  Case bRangeOut > 0
                     bDescrip += " (" & bRangeOut.ToString & " out of range)"
               End Select

               ModCommon.UpdateMessage(True, bDescrip, False)
            End If
      End Select

      ModCommon.Dll.LockWindowUpdate(IntPtr.Zero)
   End Sub

   ''' <summary>
   ''' Entries come back alphabetically, so consecutive entries with the same text merge into one
   ''' row whose Occurs counts them. For example, A, A, B gives A(2) and B(1). Out-of-range entries
   ''' only raise RangeOut, and bEntry is not reset by them, so A(in), A(out), A(in) still yields
   ''' one A row with Occurs 2.
   ''' </summary>
   Private Sub SearchResultsLists(ByRef Lsv As ListView, ByVal Listid As EnumListid, ByVal Range As StructRange, ByRef RangeIn As Integer, ByRef RangeOut As Integer)
      Dim bCnt As Integer
      Dim bOccurs As Integer
      ModCommon.UpdateCursor(True, Cursors.WaitCursor)

      Dim bRange As StructRange = Range
      ' When out-of-range results are shown, a default StructRange is used both for reading and
      ' for the range test below.
      If Me.HoldShowOutOfRange = True Then bRange = New StructRange

      Dim bEntrys() As StructEntry = Nothing
      Select Case Listid
         Case EnumListid.Keywords To EnumListid.Topics
            bEntrys = ModSt.KeywordDbread(bRange, Listid, 0, 0, True, EnumSortOrder.Alpha)
         Case Else
            bEntrys = ModSt.ManlistDbread(bRange, New EnumListid() {Listid}, EnumSortOrder.Alpha, 0, 0, 0, "", False, False, False, False, False)
      End Select
      Dim bEntry As String = String.Empty

      If Not bEntrys Is Nothing Then
         For Each bArray As StructEntry In bEntrys
            bCnt += 1
            ModCommon.UpdateProgress(True, bCnt, bEntrys.Length, "")
            ' Only the first location of an entry decides whether it is in range.
            If RangeRefxIn(bRange, bArray.Locations(0).Refx, True, True) = True Then
               RangeIn += 1
               If bArray.Text <> bEntry Then
                  ' Entries without a word key are looked up by text so the colour lookup below
                  ' has an index.
                  If bArray.WordxKey = 0 Then bArray.WordxKey = WordWordx(bArray.Text)
                  Dim bLsi As ListViewItem = ModCommon.LsvItemAdd(Lsv, False, "")
                  bLsi.SubItems("Entry").Text = bArray.Text
                  bLsi.SubItems("Entry").ForeColor = ModSettings.SettingsColors(EnumSettingsColorTables.SearchDisplay, ModSt.TextData.Wordxs(bArray.WordxKey).Keyword).Color
                  bLsi.SubItems("Chapterx").Text = "0"
                  bLsi.SubItems("Occurs").Text = "1"
                  bOccurs = 1
               Else
                  bOccurs += 1
                  Lsv.Items(Lsv.Items.Count - 1).SubItems("Occurs").Text = bOccurs.ToString
               End If
               bEntry = bArray.Text
            Else
               RangeOut += 1
            End If
         Next
         ModCommon.UpdateProgress(True, 0, 0, "")
      End If

      ModCommon.UpdateCursor(True, Cursors.Default)
   End Sub

   ''' <summary>
   ''' Walks every word from index 1 whose total Occurs equals the requested count and reads its
   ''' concordance within Range. Words with no hits in range only raise RangeOut. The Occurs column
   ''' shows the in-range hit count, which can be lower than the requested number.
   ''' </summary>
   Private Sub SearchResultsOccurs(ByRef Lsv As ListView, ByVal Occurs As Integer, ByVal Range As StructRange, ByRef RangeIn As Integer, ByRef RangeOut As Integer)
      Dim bConcordKeys() As StructConcord
      ModCommon.UpdateCursor(True, Cursors.WaitCursor)
      For bWordx = 1 To ModSt.TextData.Wordxs.Length - 1
         If ModSt.TextData.Wordxs(bWordx).Occurs = Occurs Then
            bConcordKeys = ModSt.ConcordDbread(Range, ModSt.EnumSearchBy.WordxKey, bWordx, "", False)
            If Not bConcordKeys Is Nothing Then
               Dim bLsi As ListViewItem = ModCommon.LsvItemAdd(Lsv, False, "")
               bLsi.SubItems("Entry").Text = ModSt.TextData.Wordxs(bWordx).Word
               bLsi.SubItems("Entry").ForeColor = ModSettings.SettingsColors(EnumSettingsColorTables.SearchDisplay, ModSt.TextData.Wordxs(bWordx).Keyword).Color
               bLsi.SubItems("Chapterx").Text = "0"
               bLsi.SubItems("Occurs").Text = CStr(bConcordKeys.Length)
               RangeIn += 1
            Else
               RangeOut += 1
            End If
         End If
      Next

      ModCommon.UpdateCursor(True, Cursors.Default)
   End Sub

   ''' <summary>
   ''' Runs one grouped query that counts concordance rows per word inside Range, then filters the
   ''' words in memory with VB's Like. For example, "G*ING" matches "GOING". An empty pattern
   ''' matches every word. OccursMin 0 turns off the total-occurrence filter, and the only caller
   ''' passes 0. Chapterx is left empty, so SearchProcess never treats these rows as chapter rows.
   ''' </summary>
   Private Sub SearchResultsWordWildcard(ByRef Lsv As ListView, ByVal Pattern As String, ByVal Range As StructRange, ByVal OccursMin As Integer, ByVal OccursMax As Integer)
      Dim bSqlWhere As String = SqlWhere(ModSt.RangeSql(Range, "ConcordRefx", False, False, False))
      Dim SqlConnx As System.Data.SQLite.SQLiteConnection = SQLiteConn(ModSt.FileSt(True))
      Dim bSqlSelect As String = "SELECT ConcordWordxKey, COUNT(ConcordRefx) AS Total FROM Concord" & bSqlWhere & " GROUP BY ConcordWordxKey"
      Dim SqlDrx As SQLiteDataReader = SQLiteDr(SqlConnx, bSqlSelect, CommandBehavior.Default)
      If SqlDrx.HasRows = True Then
         Do While SqlDrx.Read()
            Dim bWordx As Integer = CInt(SqlGetValueInt(SqlDrx, "ConcordWordxKey"))
            Dim bTotal As Integer = CInt(SqlGetValueInt(SqlDrx, "Total"))
            Dim bWord As String = ModSt.TextData.Wordxs(bWordx).Word.Trim
            If Pattern = String.Empty Or bWord Like Pattern Then
               If OccursMin = 0 Or (OccursMin > 0 And ModSt.TextData.Wordxs(bWordx).Occurs >= OccursMin And ModSt.TextData.Wordxs(bWordx).Occurs <= OccursMax) Then
                  Dim bLsi As ListViewItem = ModCommon.LsvItemAdd(Lsv, False, "")
                  bLsi.SubItems("Entry").Text = bWord
                  bLsi.SubItems("Occurs").Text = bTotal.ToString
               End If
            End If
         Loop
      End If
      ' The reader is closed before its connection.
      SqlDrx.Close() : SqlDrx.Dispose()
      SqlConnx.Close() : SqlConnx.Dispose()
   End Sub

   ''' <summary>
   ''' Finds phrase entries over the whole text, sorts them alphabetically and merges runs of equal
   ''' text into one row, with Occurs counting the run. Out-of-range entries are listed only when
   ''' ShowOutOfRange is set. RangeIn counts every listed entry, including out-of-range ones when
   ''' shown, and RangeOut counts each out-of-range entry whether listed or not.
   ''' </summary>
   Private Sub SearchResultsPhraseWildcard(ByRef Lsv As ListView, ByVal Key As String, ByVal Range As StructRange, ByVal ShowOutOfRange As Boolean, ByRef RangeIn As Integer, ByRef RangeOut As Integer)
      Dim bfEntrys As List(Of StructEntry)
      Dim bEntrys() As StructEntry
      Dim bEntry As String = String.Empty
      Dim bCnt As Integer

      bfEntrys = ModSt.SearchKeyEntry(New StructRange, Key.ToUpper, False, Nothing, True)
      ' With no matches, both counts stay 0 and the caller reports "None found".
      If bfEntrys.Count <= 0 Then Exit Sub
      bEntrys = bfEntrys.ToArray
      Array.Sort(bEntrys, New ModSt.IComparerSortEntry(EnumSortOrder.Alpha))

      For Each bArray As StructEntry In bEntrys
         Dim bInRange As Boolean
         bInRange = ModSt.RangeRefxIn(Range, bArray.Locations(0).Refx, True, True)
         If bInRange = True Or ShowOutOfRange = True Then
            If bArray.Text <> bEntry Then
               bEntry = bArray.Text
               bCnt = 0
               Dim bLsi As ListViewItem = ModCommon.LsvItemAdd(Lsv, False, "")
               bLsi.SubItems("Entry").Text = bArray.Text
               bLsi.SubItems("Occurs").Text = "0"
            End If
            RangeIn += 1 'possibly higher to include out of range

            bCnt += 1
            Lsv.Items(Lsv.Items.Count - 1).SubItems("Occurs").Text = bCnt.ToString

         End If
         If bInRange = False Then RangeOut += 1
      Next

      ' Sorts the finished rows by their first column.
      Lsv.Sorting = SortOrder.Ascending

   End Sub

   ''' <summary>
   ''' Queries every verse matching the keywords over the whole text, ordered by key. Row 0 is
   ''' reserved first and, after the loop, receives the typed text and the number of verses shown.
   ''' When ForceBreakdownMode is off, a "► in &lt;chapter&gt;" row begins whenever the chapter
   ''' changes and counts that chapter's verses. Its Chapterx is what SearchProcess uses to
   ''' recognise it.
   ''' </summary>
   Private Sub SearchResultsNormal(ByRef Lsv As ListView, ByVal KeyDescrip As String, ByVal Keys As List(Of String), ByVal Range As StructRange, ByRef RangeIn As Integer, ByRef RangeOut As Integer)
      Dim bSqlWhere As String = ModSt.VerseDbreadPattern(New StructRange, Keys, True)
      Dim SqlConnx As System.Data.SQLite.SQLiteConnection = SQLiteConn(ModSt.FileSt(False))
      Dim bSqlSelect As String = "SELECT * FROM Verse " & bSqlWhere & " ORDER BY VerseKey"
      Dim SqlDrx As SQLiteDataReader = SQLiteDr(SqlConnx, bSqlSelect, CommandBehavior.Default)
      Dim bChapterxPrev, bOccurs As Integer
      If SqlDrx.HasRows = True Then
         ' Added only when the query returned rows, so an empty result leaves the list empty.
         ModCommon.LsvItemAdd(Lsv, False, "")
         Dim bLsiFirst As New ListViewItem
         Dim bChapterx, bVersex As Integer
         Do While SqlDrx.Read()
            bChapterx = CInt(SqlGetValueInt(SqlDrx, "VerseChapterKey"))
            bVersex = CInt(SqlGetValueInt(SqlDrx, "VerseKey"))
            ' Verses are counted in or out of range by their own key, as the display test below
            ' tests them.
            If ModSt.RangeRefxIn(Range, bVersex, False, False) = True Then RangeIn += 1 Else RangeOut += 1
            ' Display here follows the global setting rather than HoldShowOutOfRange; the checkbox
            ' handler sets both to the same value.
            If ModSt.RangeRefxIn(Range, bVersex, False, False) = True Or ModSettings.SettingsGlobal(EnumSettingsGlobalTables.Search, EnumSettingsGlobal.ShowOutOfRange).Bool = True Then
               If ModSt.ForceBreakdownMode = False Then
                  ' bChapterxPrev starts at 0, so the first shown verse opens a chapter row
                  ' whenever its chapter key is not 0.
                  If bChapterx <> bChapterxPrev Then
                     bChapterxPrev = bChapterx
                     bLsiFirst = ModCommon.LsvItemAdd(Lsv, False, "")
                     bLsiFirst.SubItems("Entry").Text = "► in " + ModSt.TextData.Chapters(bChapterx).Mini
                     bLsiFirst.SubItems("Chapterx").Text = bChapterx.ToString
                     bLsiFirst.SubItems("Occurs").Text = "1"
                  Else
                     bLsiFirst.SubItems("Occurs").Text = CStr(Val(bLsiFirst.SubItems("Occurs").Text) + 1)
                  End If
               End If
               bOccurs += 1
            End If
         Loop
         With Lsv.Items(0)
            .SubItems("Entry").Text = KeyDescrip
            .SubItems("Occurs").Text = bOccurs.ToString
         End With
      End If
      SqlDrx.Close() : SqlDrx.Dispose()
      SqlConnx.Close() : SqlConnx.Dispose()
   End Sub

   Private Sub PicSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicSearch.Click
      Dim bExamples As String
      ' Help text for the patterns that SearchResults routes: a lone word with "*" goes to the
      ' word wildcard, "*" with spaces goes to phrases, and "&" runs an all-words search.
      bExamples = "•G* = words starting with G" + vbCrLf + _
        "•*ING = words ending with ING" + vbCrLf + _
        "•G*ING = words starting with G and ending with ING" + vbCrLf + _
        "•GOD * = phrases starting with GOD" + vbCrLf + _
        "•GOD S* = phrases starting with GOD, second word starts with S" + vbCrLf + _
        "•GOD * SAID = phrases starting with GOD and ending with SAID" + vbCrLf + _
          "•* GOD = phrases ending with GOD" + vbCrLf + _
        "•GOD & MAN = veres which contain both GOD and MAN" + vbCrLf + _
        "•GOD SENT & MAN = verses which contain both GOD SENT and MAN"
      MessageBox.Show(bExamples, ModCommon.ProgTitle + " Search Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
   End Sub

   '==========================================================================================

   Private Function EditedSelectedTextGet(ByVal AllowMultipleVerses As Boolean) As String
      ' When the selection holds a bracket, it spans a reference. This branch is allowed only with
      ' AllowMultipleVerses; otherwise a message is shown and "" is returned. Without a bracket,
      ' the selected text is returned unless the selection uses the font the code skips or has
      ' mixed fonts, in which case SelectionFont is Nothing.
      Dim bText As String = String.Empty, bStart As Integer, bStop As Integer, bDelimiters() As String, bPos As Integer
      Dim bEnd As Integer
      EditedSelectedTextGet = String.Empty
      If (Me.RtxExSearch.SelectionLength > 0 AndAlso Me.RtxExSearch.SelectedText.Contains("[")) Or Me.RtxExSearch.SelectedText.Contains("]") Then
         If AllowMultipleVerses = True Then
            ' Locks the box during the character-by-character walk below, and unlocks it before
            ' the selection is restored.
            ModCommon.RtxLock(Me.RtxExSearch, True, False)
            bStart = Me.RtxExSearch.SelectionStart
            bStop = Me.RtxExSearch.SelectionStart + Me.RtxExSearch.SelectionLength - 1

            Me.RtxExSearch.SelectionStart = bStart
            Me.RtxExSearch.SelectionLength = 1
            ' Steps back one character at a time until it reaches a "[" or position 0.
            Do Until Me.RtxExSearch.SelectedText = "[" Or Me.RtxExSearch.SelectionStart = 0
               bStart -= 1
               Me.RtxExSearch.SelectionStart = bStart
               Me.RtxExSearch.SelectionLength = 1
            Loop
            bDelimiters = {vbCr, vbLf, "["}

            Me.RtxExSearch.SelectionStart = bStop - 1
            Me.RtxExSearch.SelectionLength = 1
            bPos = -1
            ' Steps forward to the next "[" or the end of the text, stopping before the first
            ' character in the skipped font. bPos keeps the last position that passes IsAlpha with
            ' the listed punctuation.
            Do Until Me.RtxExSearch.SelectedText = "[" Or Me.RtxExSearch.SelectionStart = Me.RtxExSearch.Text.Length
               bStop += 1
               Me.RtxExSearch.SelectionStart = bStop
               Me.RtxExSearch.SelectionLength = 1
               If Me.RtxExSearch.SelectionFont Is Nothing = False AndAlso Me.RtxExSearch.SelectionFont.Name = "Wingdings" Then
                  bStop -= 1
                  Exit Do
               End If
               If ModCommon.IsAlpha(Me.RtxExSearch.SelectedText, "-.?!,;:()—""" + ModCommon.CharSmartQuoteLeft + ModCommon.CharSmartQuoteRight) = True Then bPos = bStop
            Loop
            ' Trims the end back to the last letter or punctuation mark, so trailing spaces and
            ' line breaks are dropped; if none was seen, bStop stays where the walk stopped.
            If bPos <> -1 Then bStop = bPos

            bText = String.Empty
            For bIdx As Integer = bStart To bStop
               Me.RtxExSearch.SelectionStart = bIdx
               Me.RtxExSearch.SelectionLength = 1
               ' Collects every character except those in the skipped font; bEnd ends on the last
               ' one kept.
               If Me.RtxExSearch.SelectionFont Is Nothing = False AndAlso Me.RtxExSearch.SelectionFont.Name <> "Wingdings" Then
                  bText += RtxExSearch.SelectedText
                  bEnd = Me.RtxExSearch.SelectionStart
               End If
            Next

            ModCommon.RtxLock(Me.RtxExSearch, False, False)
            Me.RtxExSearch.SelectionStart = bStart
            ' Reselects from the start of the reference through the last kept character.
            Me.RtxExSearch.SelectionLength = bEnd - bStart + 1
            EditedSelectedTextGet = bText
         Else
            MessageBox.Show("Cannot select text from multiple verses.", ModCommon.ProgTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
         End If
      Else
         If Not Me.RtxExSearch.SelectionFont Is Nothing AndAlso Me.RtxExSearch.SelectionFont.Name <> "Wingdings" Then
            Return Me.RtxExSearch.SelectedText
         End If
      End If
   End Function

   Private Function RefxOfSelectionGet() As Integer
      ' Runs when nothing is selected, or when the selection contains no bracket; otherwise 0 is
      ' returned.
      If Me.RtxExSearch.SelectionLength = 0 OrElse (Me.RtxExSearch.SelectedText <> "" AndAlso (Me.RtxExSearch.SelectedText.Contains("[") = False And Me.RtxExSearch.SelectedText.Contains("]") = False)) Then
         Dim bWork As New RichTextBoxEx, bStart As Integer, bStop As Integer, bRtxPosition As Integer, bRtxStart As Integer, bRtxStop As Integer
         With bWork
            .Rtf = Me.RtxExSearch.Rtf
            .SelectionStart = Me.RtxExSearch.SelectionStart
         End With
         bStart = bWork.Text.LastIndexOf("[", bWork.SelectionStart)
         If bStart >= 0 Then
            bStop = bWork.Text.IndexOf("]", bStart)
            If bStop >= 0 Then
               If bWork.SelectionStart >= bStart And bWork.SelectionStart <= bStop Then
                  Dim bRef As String = bWork.Text.Substring(bStart, bStop - bStart + 1)
               End If
               ' The caret test above only guards bRef. So the walk below runs whenever a "[" lies
               ' before the caret and a "]" after it, and it returns the reference before the
               ' caret even when the caret sits past that reference's "]".
               ModCommon.RtxLock(bWork, True, True)

               bWork.SelectionLength = 0
               bRtxPosition = bWork.SelectionStart
               ' bStart holds a "[" at or before the caret, so the walk stops there, at 0 at the latest.
               While bWork.SelectionStart >= 0
                  If bWork.SelectedText = "]" Then Me.HoldSearchSelstart -= bWork.SelectionStart + 2
                  bWork.SelectionLength = 1
                  If bWork.SelectedText = "[" Then
                     ' bRtxStart is the first character after "[". With "[" at 10 and "]" at 18,
                     ' it is 11, bRtxStop becomes 17, and 7 characters go to RefRefx.
                     bRtxStart = bWork.SelectionStart + 1
                     Exit While
                  End If
                  bWork.SelectionStart -= 1
               End While
               bWork.SelectionLength = 0
               bWork.SelectionStart = bRtxStart
               While bWork.SelectionStart < bWork.Text.Length - 1
                  bWork.SelectionLength = 1
                  If bWork.SelectedText = "]" Then
                     bRtxStop = bWork.SelectionStart - 1
                     Exit While
                  End If
                  bWork.SelectionStart += 1
               End While
               ' A reference of one character, or an empty one, leaves the result at 0.
               If bRtxStop > bRtxStart Then
                  bWork.SelectionStart = bRtxStart
                  bWork.SelectionLength = bRtxStop - bRtxStart + 1
                  RefxOfSelectionGet = RefRefx(bWork.SelectedText)
               End If
               ' Puts the copy's caret back where it started before unlocking.
               bWork.SelectionStart = bRtxPosition
               bWork.SelectionLength = 0
               ModCommon.RtxLock(bWork, False, True)
            End If
         End If
      End If
   End Function

End Class
