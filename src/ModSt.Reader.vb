''' <summary>
''' The reader: the chapter, section or breakdown list the screens pick from (a ListViewEx or an owner
''' drawn ComboBox) and the range of a pick; the whole text written into a RichTextBox with its
''' headings, verse numbers and hover tags; and the look-ups on those tags.
''' </summary>
Partial Module ModSt

#Region "SECTION TEXTX LIST"
    ''' <summary>An item of the ComboBox TextxPop fills: the text shown and the tag TextxToRange reads.</summary>
    Public Class MyListBoxItem
        Public Text As String
        Public Tag As String

        Public Sub New(ByVal Text As String, ByVal Tag As String)
            Me.Text = Text
            Me.Tag = Tag
        End Sub

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    ''' <summary>The sections (list Sections) of the whole text in text order, read once.</summary>
    Private TextxSectionsRead As StructEntry()

    Private Function TextxSections() As StructEntry()
        If TextxSectionsRead Is Nothing Then
            TextxSectionsRead = ManlistDbread(New StructRange, {EnumListid.Sections}, EnumSortOrder.Chrono, 0, 0, 0, "", False, False, False, False, False)
            If TextxSectionsRead Is Nothing Then TextxSectionsRead = New StructEntry() {}
        End If
        Return TextxSectionsRead
    End Function

    ''' <summary>The verses of section n (1 up): from its verse to its RefxTo (0 = that verse only).</summary>
    Private Sub TextxSectionRefxs(ByVal n As Integer, ByRef RefxLow As Integer, ByRef RefxHigh As Integer)
        With TextxSections()(n - 1).Locations(0)
            RefxLow = .Refx
            RefxHigh = If(.RefxTo > 0, .RefxTo, .Refx)
        End With
    End Sub

    ''' <summary>
    ''' Fills Lsv or Cbo with what a screen picks its text from: with ForceBreakdownMode (or
    ''' BreakdownsFlag) the breakdown units, tagged with their index ("3"); else the chapters and/or
    ''' their sections in text order, tagged "C~chapterx~i" / "S~section~i" (i = the item's index;
    ''' AllFlag puts the whole text first as chapter 0). Only what has a verse in Range is listed.
    ''' Then the saved pick is checked (Lsv) or selected (Cbo), so the screen loads it: the item whose
    ''' tag stores SavedTagx when above 0, the breakdown SavedBreakdown when 0 or more, else the item
    ''' at SavedIndex; the first item when that is not there.
    ''' </summary>
    Public Sub TextxPop(ByVal Lsv As ListViewEx, ByVal Cbo As ComboBox, ByVal Range As StructRange, ByVal SavedIndex As Integer,
                        ByVal SavedTagx As Integer, ByVal SavedBreakdown As Integer, ByVal AllFlag As Boolean,
                        ByVal ChaptersFlag As Boolean, ByVal SectionsFlag As Boolean, ByVal BreakdownsFlag As Boolean)
        Dim Items As New List(Of MyListBoxItem)
        Dim InRange As New HashSet(Of Integer)(RangeRefxs(Range, True))
        Dim AnyIn = Function(Low As Integer, High As Integer) Enumerable.Range(Low, High - Low + 1).Any(Function(Refx) InRange.Contains(Refx))

        If ForceBreakdownMode Or BreakdownsFlag Then
            For Breakdownx As Integer = 0 To TextData.Breakdowns.GetUpperBound(0)
                If TextData.Breakdowns(Breakdownx).Refxs.Any(Function(Refx) InRange.Contains(Refx)) Then
                    Items.Add(New MyListBoxItem(TextData.Breakdowns(Breakdownx).Title, Breakdownx.ToString))
                End If
            Next
        Else
            If AllFlag Then Items.Add(New MyListBoxItem(TextData.Title, "C~0~0"))
            Dim Sections() As StructEntry = If(SectionsFlag, TextxSections(), New StructEntry() {})
            For Chapterx As Integer = 1 To TextData.Chapters.GetUpperBound(0)
                With TextData.Chapters(Chapterx)
                    If ChaptersFlag AndAlso AnyIn(.RefxLow, .RefxHigh) Then
                        Items.Add(New MyListBoxItem(.Full, "C~" & Chapterx & "~" & Items.Count))
                    End If
                    For Sectionx As Integer = 1 To Sections.Length
                        Dim Low, High As Integer
                        TextxSectionRefxs(Sectionx, Low, High)
                        If Low >= .RefxLow AndAlso Low <= .RefxHigh AndAlso AnyIn(Low, High) Then
                            Items.Add(New MyListBoxItem(Sections(Sectionx - 1).Text, "S~" & Sectionx & "~" & Items.Count))
                        End If
                    Next
                End With
            Next
        End If

        Dim Chosen As Integer = SavedIndex
        If SavedTagx > 0 Then Chosen = Items.FindIndex(Function(Item) Item.Tag.Split("~"c).Last = SavedTagx.ToString)
        If SavedBreakdown >= 0 Then Chosen = Items.FindIndex(Function(Item) Item.Tag = SavedBreakdown.ToString)
        If Chosen < 0 OrElse Chosen >= Items.Count Then Chosen = 0

        If Lsv IsNot Nothing Then
            Lsv.Initialized = False
            Lsv.BeginUpdate()
            Lsv.Items.Clear()
            If Lsv.Columns.Count = 0 Then Lsv.Columns.Add("Textx", "", Lsv.ClientSize.Width - SystemInformation.VerticalScrollBarWidth)
            For Each Item As MyListBoxItem In Items
                With Lsv.Items.Add(Item.Text)
                    .Tag = Item.Tag
                    ' Chapters stand out in bold; their sections are indented under them.
                    If Item.Tag.StartsWith("C~") Then .Font = New Font(Lsv.Font, FontStyle.Bold)
                    If Item.Tag.StartsWith("S~") Then .Text = "    " & .Text
                End With
            Next
            Lsv.EndUpdate()
            Lsv.Initialized = True
            If Items.Count > 0 Then
                With Lsv.Items(Chosen)
                    .Checked = True
                    .Selected = True
                    .EnsureVisible()
                End With
            End If
        End If
        If Cbo IsNot Nothing Then
            Cbo.Items.Clear()
            Cbo.Items.AddRange(Items.ToArray)
            If Items.Count > 0 Then Cbo.SelectedIndex = Chosen
        End If
    End Sub

    ''' <summary>
    ''' The range of a TextxPop tag: "C~n~i" chapter n (0 = the whole text), "S~n~i" section n, a plain
    ''' number a breakdown unit. CustomRefxLow/High always hold its first and last verse.
    ''' </summary>
    Public Function TextxToRange(ByVal Tag As String) As StructRange
        Dim Range As New StructRange
        Dim Fields() As String = Tag.Split("~"c)
        Select Case Fields(0)
            Case "C"
                Dim Chapterx As Integer = CInt(Val(Fields(1)))
                If Chapterx > 0 Then
                    Range.Chapters = Chapterx.ToString
                    Range.CustomRefxLow = TextData.Chapters(Chapterx).RefxLow
                    Range.CustomRefxHigh = TextData.Chapters(Chapterx).RefxHigh
                Else
                    Range.CustomRefxLow = 1
                    Range.CustomRefxHigh = TextData.Verses.GetUpperBound(0)
                End If
            Case "S"
                Range.Type = EnumRangeType.Custom
                TextxSectionRefxs(CInt(Val(Fields(1))), Range.CustomRefxLow, Range.CustomRefxHigh)
            Case Else
                Dim Breakdownx As Integer = CInt(Val(Tag))
                Range.Type = EnumRangeType.Custom
                Range.Breakdown = True
                Range.BreakdownLow = Breakdownx
                Range.BreakdownHigh = Breakdownx
                Range.CustomRefxLow = TextData.Breakdowns(Breakdownx).Refxs.Min
                Range.CustomRefxHigh = TextData.Breakdowns(Breakdownx).Refxs.Max
        End Select
        Return Range
    End Function

    ''' <summary>Draws an item of the ComboBox TextxPop filled: chapters bold, sections indented.</summary>
    Public Sub TextxCboDraw(ByVal Cbo As ComboBox, ByVal e As DrawItemEventArgs)
        e.DrawBackground()
        If e.Index >= 0 Then
            Dim Item As MyListBoxItem = Cbo.Items(e.Index)
            Dim ItemFont As Font = If(Item.Tag.StartsWith("C~"), New Font(e.Font, FontStyle.Bold), e.Font)
            Dim Indent As Integer = If(Item.Tag.StartsWith("S~"), 12, 0)
            TextRenderer.DrawText(e.Graphics, Item.Text, ItemFont, New Rectangle(e.Bounds.X + Indent, e.Bounds.Y, e.Bounds.Width - Indent, e.Bounds.Height),
                                  e.ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
        End If
        e.DrawFocusRectangle()
    End Sub
#End Region

#Region "SECTION STUDY TEXT"
    ''' <summary>What StudyTextRtxEx wrote into a box: where each verse and chapter heading starts, and the hover tags.</summary>
    Private Class StudyTextMap
        Public RefxPosi() As Integer
        Public ChapterPosi() As Integer
        Public Htags() As StructHtag
    End Class

    ''' <summary>
    ''' Shows the study text in Rtx at the pick: the breakdown unit's first verse when Refxs holds its
    ''' verses, else section OsisS's first verse, else chapter OsisC's heading (nothing picked = the
    ''' top). The whole text is written once, as RTF: each chapter's heading (Chapters(x).Full) and its
    ''' verses, each a paragraph led by its verse number; later picks only move to their place, so an
    ''' edit the screen makes to the text (the demo cut) stays. Returns the hover tags: code List, one
    ''' for each place a list entry (people, places, ...) stands, Text = its list's title, and
    ''' Selstart/Sellength its characters in Rtx.
    ''' </summary>
    Public Function StudyTextRtxEx(ByVal Rtx As RichTextBox, ByVal OsisC As Integer, ByVal OsisS As Integer, ByVal Refxs As List(Of Integer)) As StructHtag()
        Dim Map As StudyTextMap = TryCast(Rtx.Tag, StudyTextMap)
        If Map Is Nothing Then
            Map = StudyTextWrite(Rtx)
            Rtx.Tag = Map
        End If
        Dim Posi As Integer
        Select Case True
            Case Refxs IsNot Nothing AndAlso Refxs.Count > 0 : Posi = Map.RefxPosi(Refxs(0))
            Case OsisS > 0
                Dim Low, High As Integer
                TextxSectionRefxs(OsisS, Low, High)
                Posi = Map.RefxPosi(Low)
            Case OsisC > 0 : Posi = Map.ChapterPosi(OsisC)
        End Select
        ' To the end first, so moving back leaves the place at the top of the box.
        Rtx.Select(Rtx.TextLength, 0)
        Rtx.ScrollToCaret()
        Rtx.Select(Math.Min(Posi, Rtx.TextLength), 0)
        Rtx.ScrollToCaret()
        Return Map.Htags
    End Function

    ''' <summary>Writes the whole text into Rtx and returns where its parts stand.</summary>
    Private Function StudyTextWrite(ByVal Rtx As RichTextBox) As StudyTextMap
        Dim Map As New StudyTextMap
        ReDim Map.RefxPosi(TextData.Verses.GetUpperBound(0))
        ReDim Map.ChapterPosi(TextData.Chapters.GetUpperBound(0))
        Dim Fontsize As Single = SettingsFonts(0, EnumSettingsFonts.Text).Font.Size
        Dim CodesHeading As String = RtzToRtf(RtzFontx(ModSettings.EnumSettingsFonts.Text, Fontsize * 1.25, -1, 0, 0) & RtzColorx(ModSettings.EnumSettingsColors.Used0, True))
        Dim CodesVnbr As String = RtzToRtf(RtzFontx(ModSettings.EnumSettingsFonts.Text, Fontsize * 0.75, -1, 0, 0) & RtzColorx(ModSettings.EnumSettingsColors.TextVerse, True))
        Dim CodesText As String = RtzToRtf(RtzFontx(ModSettings.EnumSettingsFonts.Text, Fontsize, 0, 0, 0) & RtzColorx(ModSettings.EnumSettingsColors.Used0, True))
        Dim Rtf As New System.Text.StringBuilder("{\rtf1\ansi\ansicpg1252\deff0\deflang1033" & RtfFontTable(False) & RtfColorTable())
        Dim Posi As Integer   ' characters of plain text written so far
        ' Plain text goes in escaped; each character of it is one character of the box's text.
        Dim Put = Sub(Codes As String, Text As String)
                      Codes = Codes.TrimEnd
                      Rtf.Append("{" & Codes & If(Codes = "" OrElse Codes.EndsWith("}"), "", " ") & RtfText(Text) & "}")
                      Posi += Text.Length
                  End Sub
        Dim VerseTexts(TextData.Verses.GetUpperBound(0)) As String
        For Chapterx As Integer = 1 To TextData.Chapters.GetUpperBound(0)
            With TextData.Chapters(Chapterx)
                If Chapterx > 1 Then Rtf.Append("\par ") : Posi += 1
                Map.ChapterPosi(Chapterx) = Posi
                Put(CodesHeading, .Full) : Rtf.Append("\par ") : Posi += 1
                For Refx As Integer = .RefxLow To .RefxHigh
                    Map.RefxPosi(Refx) = Posi
                    VerseTexts(Refx) = TextData.Verses(Refx).Text.Replace("#", "")
                    Put(CodesVnbr, TextData.Verses(Refx).Vnbr & " ")
                    Put(CodesText, VerseTexts(Refx)) : Rtf.Append("\par ") : Posi += 1
                Next
            End With
        Next
        Rtf.Append("}")
        Rtx.Rtf = Rtf.ToString

        ' Hover tags: an entry's words Wpos..Wpos+Wlen-1 found in its verse as the text parser splits it.
        Dim Htags As New List(Of StructHtag)
        For Each Listid As EnumListid In HtagListids
            Dim Entrys() As StructEntry = ManlistDbread(New StructRange, {Listid}, EnumSortOrder.Chrono, 0, 0, 0, "", False, False, False, False, False)
            If Entrys Is Nothing Then Continue For
            For Each Entry As StructEntry In Entrys
                For Each Location As StructLocation In Entry.Locations
                    Dim Parse() As ModCommon.StructParse = ParseText(VerseTexts(Location.Refx), False, 0, True, "")
                    Dim Last As Integer = Math.Min(Location.Wpos + Math.Max(Location.Wlen, 1) - 1, Parse.GetUpperBound(0))
                    If Location.Wpos < 1 OrElse Location.Wpos > Last Then Continue For
                    Dim VerseStart As Integer = Map.RefxPosi(Location.Refx) + TextData.Verses(Location.Refx).Vnbr.ToString.Length + 1
                    Htags.Add(New StructHtag With {.Code = EnumHtagCode.List, .Location = Location, .Text = ListidTitle(Listid, True),
                                                   .Selstart = VerseStart + Parse(Location.Wpos).Posi,
                                                   .Sellength = Parse(Last).Posi + Parse(Last).Word.Length - Parse(Location.Wpos).Posi})
                Next
            Next
        Next
        Map.Htags = Htags.ToArray
        Return Map
    End Function
#End Region

#Region "SECTION HOVER TAGS"
    ''' <summary>The indexes of the tags of Code whose characters in Rtx cover Posi, or Nothing when none does.</summary>
    Public Function HtagRtxFind(ByVal Rtx As RichTextBox, ByVal Posi As Integer, ByVal Htags() As StructHtag, ByVal Code As EnumHtagCode) As Integer()
        If Htags Is Nothing OrElse Posi < 0 OrElse Posi >= Rtx.TextLength Then Return Nothing
        Dim Found As New List(Of Integer)
        For Htagx As Integer = 0 To Htags.GetUpperBound(0)
            With Htags(Htagx)
                If .Code = Code AndAlso Posi >= .Selstart AndAlso Posi < .Selstart + .Sellength Then Found.Add(Htagx)
            End With
        Next
        If Found.Count = 0 Then Return Nothing
        Return Found.ToArray
    End Function

    ''' <summary>The tooltip text of the tags Htagxs: their texts (the lists), one a line, each once.</summary>
    Public Function HtagPop(ByVal Htags() As StructHtag, ByVal Htagxs() As Integer) As String
        Return String.Join(vbCrLf, Htagxs.Select(Function(Htagx) Htags(Htagx).Text).Distinct())
    End Function

    ''' <summary>The index of the character of Rtx at the point X, Y of its client area.</summary>
    Public Function RtxXySelstart(ByVal Rtx As RichTextBox, ByVal X As Integer, ByVal Y As Integer) As Integer
        Return Rtx.GetCharIndexFromPosition(New Point(X, Y))
    End Function
#End Region

End Module
