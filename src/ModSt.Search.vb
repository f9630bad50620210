''' <summary>
''' Searching the text: words of a verse, keys matched word by word (a "*" word stands for any one
''' word, "G*" for a word starting with G), the jump list, and search results written into a RichTextBox
''' as full verses or concordance lines, each behind its reference in brackets ("[Harbor 1:3]").
''' </summary>
Partial Module ModSt

    Public Enum EnumSortOrder
        Chrono
        Alpha
    End Enum

    Public Enum EnumJumpConfig
        Chronological
        Alphabetical
    End Enum

    ''' <summary>Sorts entries by text (Alpha) or by place in the text (Chrono), the other as the tie-break.</summary>
    Public Class IComparerSortEntry
        Implements IComparer(Of StructEntry)
        Private ReadOnly SortOrder As EnumSortOrder

        Public Sub New(SortOrder As EnumSortOrder)
            Me.SortOrder = SortOrder
        End Sub

        Public Function Compare(x As StructEntry, y As StructEntry) As Integer Implements IComparer(Of StructEntry).Compare
            Dim ByText As Integer = String.CompareOrdinal(x.Text, y.Text)
            Dim ByPlace As Integer = (x.Locations(0).Refx * 1000 + x.Locations(0).Wpos).CompareTo(y.Locations(0).Refx * 1000 + y.Locations(0).Wpos)
            If SortOrder = EnumSortOrder.Alpha Then Return If(ByText <> 0, ByText, ByPlace)
            Return If(ByPlace <> 0, ByPlace, ByText)
        End Function
    End Class

#Region "SECTION PARSE"
    ''' <summary>
    ''' ParseGeneric for the study text: words upper-cased when UpperFlag, each with its WordxKey (0 when
    ''' not in the text, or a wildcard). TextFlag False parses a search key ("*" is a word character).
    ''' </summary>
    Public Function ParseText(Text As String, UpperFlag As Boolean, MaxWords As Integer, TextFlag As Boolean, ByRef Rawwords As String) As ModCommon.StructParse()
        If UpperFlag And Text IsNot Nothing Then Text = Text.ToUpper
        Dim Parses() As ModCommon.StructParse = ModCommon.ParseGeneric(Text, MaxWords, TextFlag, Rawwords)
        For Parsex As Integer = 1 To Parses.GetUpperBound(0)
            If Parses(Parsex).Word.IndexOf("*") = -1 Then Parses(Parsex).WordxKey = WordWordx(Parses(Parsex).Word.ToUpper)
        Next
        Return Parses
    End Function

    ''' <summary>
    ''' The rawwords of Text: Wlen words (0 = all) from word Wpos (0 or 1 = the first), upper-cased when
    ''' UpperFlag; WildcardFlag keeps "*" as a word character (a search key).
    ''' </summary>
    Public Function ParseWords(Text As String, Wpos As Integer, Wlen As Integer, UpperFlag As Boolean, WildcardFlag As Boolean) As String
        Dim Rawwords As String = String.Empty
        ModCommon.ParseGeneric(If(UpperFlag, Text.ToUpper, Text), 0, Not WildcardFlag, Rawwords)
        If Wpos <= 1 And Wlen = 0 Then Return Rawwords
        Dim Words() As String = RawwordsSplit(Rawwords)
        Dim First As Integer = Math.Min(Math.Max(Wpos, 1) - 1, Words.Length)
        Return String.Join(" ", Words, First, If(Wlen = 0, Words.Length - First, Math.Min(Wlen, Words.Length - First)))
    End Function

    Private Function RawwordsSplit(Rawwords As String) As String()
        Return Rawwords.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>True when Keys match Words from index Wordx on, word for word ("*" in a key word is any run of characters).</summary>
    Private Function RawwordsMatch(Words() As String, Wordx As Integer, Keys() As String) As Boolean
        If Wordx + Keys.Length > Words.Length Then Return False
        For Keyx As Integer = 0 To Keys.GetUpperBound(0)
            If Not Words(Wordx + Keyx) Like Keys(Keyx) Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Finds Key in Text word by word, whatever the punctuation between the words, from character
    ''' StartPosi on and passing over Skip earlier matches. Returns the match's character position in Text
    ''' (-1 when none) with its first word's position (Wpos, 1 up) and its number of words (Wlen).
    ''' </summary>
    Public Function IndexOfRawwords(StartPosi As Integer, Text As String, Key As String, ByRef Wpos As Integer, ByRef Wlen As Integer, Skip As Integer) As Integer
        Dim Parses() As ModCommon.StructParse = ModCommon.ParseGeneric(Text.ToUpper, 0, True, "")
        Dim Words() As String = Parses.Skip(1).Select(Function(P) P.Word).ToArray
        Dim Keys() As String = RawwordsSplit(ParseWords(Key, 0, 0, True, True))
        Wpos = 0 : Wlen = 0
        If Keys.Length = 0 Then Return -1
        For Wordx As Integer = 0 To Words.Length - 1
            If Parses(Wordx + 1).Posi >= StartPosi AndAlso RawwordsMatch(Words, Wordx, Keys) Then
                If Skip = 0 Then Wpos = Wordx + 1 : Wlen = Keys.Length : Return Parses(Wpos).Posi
                Skip -= 1
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Every position of Key in the rawwords Text; Nothing when none. A match must end at a word's end
    ''' and, unless Key starts with a blank, start at a word's start; "*" in Key is any run within a word.
    ''' </summary>
    Public Function IndexOfRawwordsAll(Text As String, Key As String) As Integer()
        Dim Pattern As String = System.Text.RegularExpressions.Regex.Escape(Key).Replace("\*", "[^ ]*")
        If Not Key.StartsWith(" ") Then Pattern = "(?<![^ ])" & Pattern
        If Not Key.EndsWith(" ") Then Pattern &= "(?![^ ])"
        Dim Posies() As Integer = System.Text.RegularExpressions.Regex.Matches(Text, Pattern).Cast(Of System.Text.RegularExpressions.Match).Select(Function(M) M.Index).ToArray
        Return If(Posies.Length = 0, Nothing, Posies)
    End Function
#End Region

#Region "SECTION SEARCH"
    ''' <summary>
    ''' One entry for each place Key occurs in the verses of Range (or in Refxs when given): its words as
    ''' they stand (Text), the word's WordxKey for a one-word key, and the location (Refx, Wpos, Wlen).
    ''' Key is matched word by word: "*" is any one word ("GOD *"), "S*" a word starting with S. FirstOnlyFlag
    ''' keeps only a verse's first match. ShowProgressFlag drives the status bar's progress bar.
    ''' </summary>
    Public Function SearchKeyEntry(Range As StructRange, Key As String, FirstOnlyFlag As Boolean, Refxs() As Integer, ShowProgressFlag As Boolean) As List(Of StructEntry)
        Dim Entries As New List(Of StructEntry)
        Dim Keys() As String = RawwordsSplit(ParseWords(Key, 0, 0, True, True))
        If Refxs Is Nothing Then Refxs = RangeRefxs(Range, True)
        If Keys.Length = 0 Or Refxs Is Nothing Then Return Entries
        For Count As Integer = 0 To Refxs.GetUpperBound(0)
            If ShowProgressFlag Then ModCommon.UpdateProgress(True, Count + 1, Refxs.Length, "")
            Dim Words() As String = RawwordsSplit(ParseWords(TextData.Verses(Refxs(Count)).Text, 0, 0, True, False))
            For Wordx As Integer = 0 To Words.Length - Keys.Length
                If RawwordsMatch(Words, Wordx, Keys) Then
                    Dim Entry As New StructEntry With {.Text = String.Join(" ", Words, Wordx, Keys.Length), .Occurs = 1}
                    If Keys.Length = 1 Then Entry.WordxKey = WordWordx(Entry.Text)
                    Entry.Locations = {New StructLocation With {.Refx = Refxs(Count), .Wpos = Wordx + 1, .Wlen = Keys.Length}}
                    Entries.Add(Entry)
                    If FirstOnlyFlag Then Exit For
                End If
            Next
        Next
        If ShowProgressFlag Then ModCommon.UpdateProgress(True, 0, 0, "")
        Return Entries
    End Function

    ''' <summary>
    ''' The verses Refxs as jump entries: each one's opening words, as many as it takes to tell it from
    ''' every other verse in Refxs (all of it when another verse opens with the whole of it), in Text and
    ''' in Locations(0) (Wpos 1, Wlen words); in verse order, or sorted by those words (Alphabetical).
    ''' </summary>
    Public Function JumpToEntry(Refxs() As Integer, Config As EnumJumpConfig, ShowProgressFlag As Boolean, ProgressText As String) As StructEntry()
        Dim Words(Refxs.GetUpperBound(0))() As String
        For Count As Integer = 0 To Refxs.GetUpperBound(0)
            Words(Count) = RawwordsSplit(ParseWords(TextData.Verses(Refxs(Count)).Text, 0, 0, True, False))
        Next
        ' Sorted by their words, a verse shares its longest opening with a neighbour in the order.
        Dim Order() As Integer = Enumerable.Range(0, Refxs.Length).ToArray
        Array.Sort(Order, Function(A, B) WordsCompare(Words(A), Words(B)))
        Dim Entrys(Refxs.GetUpperBound(0)) As StructEntry
        For Sortx As Integer = 0 To Order.GetUpperBound(0)
            If ShowProgressFlag Then ModCommon.UpdateProgress(True, Sortx + 1, Order.Length, ProgressText)
            Dim Count As Integer = Order(Sortx), Shared_ As Integer = 0
            If Sortx > 0 Then Shared_ = WordsShared(Words(Count), Words(Order(Sortx - 1)))
            If Sortx < Order.GetUpperBound(0) Then Shared_ = Math.Max(Shared_, WordsShared(Words(Count), Words(Order(Sortx + 1))))
            Dim Wlen As Integer = Math.Min(Shared_ + 1, Words(Count).Length)
            Entrys(Count).Text = String.Join(" ", Words(Count), 0, Wlen)
            Entrys(Count).Locations = {New StructLocation With {.Refx = Refxs(Count), .Wpos = 1, .Wlen = Wlen}}
        Next
        If ShowProgressFlag Then ModCommon.UpdateProgress(True, 0, 0, "")
        If Config = EnumJumpConfig.Alphabetical Then Array.Sort(Entrys, New IComparerSortEntry(EnumSortOrder.Alpha))
        Return Entrys
    End Function

    Private Function WordsShared(A() As String, B() As String) As Integer
        Dim Count As Integer = 0
        Do While Count < A.Length AndAlso Count < B.Length AndAlso A(Count) = B(Count) : Count += 1 : Loop
        Return Count
    End Function

    Private Function WordsCompare(A() As String, B() As String) As Integer
        Dim Count As Integer = WordsShared(A, B)
        If Count < A.Length And Count < B.Length Then Return String.CompareOrdinal(A(Count), B(Count))
        Return A.Length.CompareTo(B.Length)
    End Function
#End Region

#Region "SECTION DISPLAY"
    ''' <summary>
    ''' Writes Entrys into Rtx, each verse behind its reference in brackets. FullverseFlag: each verse
    ''' once, in the order the entries first name it, with all its entries' words hilited (an entry's
    ''' Hilite when it has one, else its Locations); otherwise one concordance line around each location.
    ''' ColorFlag colours the words by keyword class; MultipleVersesFlag shows every verse of a location
    ''' that runs on (RefxTo); verses outside Range are left out, or greyed when ShowOutOfRange.
    ''' RefUnderline underlines the references, RefSkipLine puts each on a line of its own.
    ''' </summary>
    Public Sub RtxDisplay(Rtx As RichTextBox, Range As StructRange, Entrys() As StructEntry, FullverseFlag As Boolean, ColorFlag As Boolean, MultipleVersesFlag As Boolean, ShowOutOfRange As Boolean, RefUnderline As Boolean, RefSkipLine As Boolean, HiliteStyle As ModRtz.EnumHiliteStyle, Fontsize As Single)
        Const ConcordWords As Integer = 6 ' the words a concordance line shows on each side
        ' The lines to write: a verse with its hilited words (X = Wpos, Y = Wlen).
        Dim Lines As New List(Of KeyValuePair(Of Integer, List(Of Point)))
        For Each Entry As StructEntry In If(Entrys, {})
            Dim Locations() As StructLocation = If(Entry.Hilite Is Nothing, Entry.Locations, Entry.Hilite.Select(Function(H) H.Location).ToArray)
            For Each Location As StructLocation In If(Locations, {})
                Dim Wpos As Integer = Location.Wpos, Wlen As Integer = Location.Wlen
                For Refx As Integer = Location.Refx To If(MultipleVersesFlag, Math.Max(Location.Refx, Location.RefxTo), Location.Refx)
                    If RangeRefxIn(Range, Refx, False, False) Or ShowOutOfRange Then
                        Dim Line = Lines.Find(Function(L) L.Key = Refx)
                        If Line.Value Is Nothing Or Not FullverseFlag Then
                            Line = New KeyValuePair(Of Integer, List(Of Point))(Refx, New List(Of Point))
                            Lines.Add(Line)
                        End If
                        If Wpos > 0 Then Line.Value.Add(New Point(Wpos, Wlen))
                    End If
                    ' Words that run on past the verse's end go on from the next verse's start.
                    If Wpos > 0 Then
                        Wlen -= ModCommon.StringWordCount(TextData.Verses(Refx).Text) - Wpos + 1
                        Wpos = If(Wlen > 0, 1, 0)
                    End If
                Next
            Next
        Next

        ' The colour table: 1 black, 2 grey (out of range), 3 the hilite's marker, 4 references, 5.. keyword classes 0..4.
        Dim Colors As New List(Of Color) From {Color.Black, Color.Gray, Color.Yellow,
            ModSettings.SettingsColors(ModSettings.EnumSettingsColorTables.SearchDisplay, ModSettings.EnumSettingsColors.TextVerse).Color}
        For Keyword As Integer = 0 To 4
            Colors.Add(ModSettings.SettingsColors(ModSettings.EnumSettingsColorTables.SearchDisplay, Keyword).Color)
        Next
        Dim Rtf As New System.Text.StringBuilder("{\rtf1\ansi\deff0{\fonttbl{\f0 " & Rtx.Font.Name & ";}}{\colortbl ;")
        For Each Color As Color In Colors
            Rtf.Append("\red" & Color.R & "\green" & Color.G & "\blue" & Color.B & ";")
        Next
        Rtf.Append("}\f0\fs" & CInt(Fontsize * 2) & " ")
        Dim Put = Sub(Text As String, Codes As String)
                      If Text <> "" Then Rtf.Append("{" & Codes & If(Codes = "", "", " ") & RtfText(Text) & "}")
                  End Sub
        ' The hilites are bold on a marker colour (bold alone where the box takes no \highlight, as under Mono).
        Dim HiliteCodes As String = "\b\highlight3"
        Select Case HiliteStyle
            Case ModRtz.EnumHiliteStyle.None, ModRtz.EnumHiliteStyle.KeywordsColors : HiliteCodes = ""
            Case ModRtz.EnumHiliteStyle.ConcordanceDot : HiliteCodes = "\b"
        End Select

        For Each Line In Lines
            Dim Refx As Integer = Line.Key, Hilites As List(Of Point) = Line.Value
            Dim OutOfRange As Boolean = Not RangeRefxIn(Range, Refx, False, False)
            Put("[" & TextData.Verses(Refx).Ref & "]", "\cf4" & If(RefUnderline, "\ul", ""))
            Put(If(RefSkipLine, vbLf, " "), "")
            Dim Parses() As ModCommon.StructParse = ParseText(TextData.Verses(Refx).Text, False, 0, True, "")
            Dim Wfrom As Integer = 1, Wto As Integer = Parses.GetUpperBound(0)
            If Not FullverseFlag And Hilites.Count > 0 Then
                Wfrom = Math.Max(Hilites(0).X - ConcordWords, 1)
                Wto = Math.Min(Hilites(0).X + Hilites(0).Y - 1 + ConcordWords, Wto)
            End If
            Dim InHilite As Func(Of Integer, Boolean) = Function(W) Hilites.Exists(Function(H) W >= H.X And W < H.X + H.Y)
            For Wordx As Integer = Wfrom To Wto
                Dim Bef As String = Parses(Wordx).Bef, Word As String = Parses(Wordx).Word, Aft As String = Parses(Wordx).Aft
                If Wordx = Wfrom And Wfrom > 1 Then Bef = "..."
                If Wordx = Wto Then Aft = Aft.TrimEnd & If(Wto < Parses.GetUpperBound(0), "...", "")
                Dim Codes As String = "\cf" & If(OutOfRange, 2, If(ColorFlag, 5 + TextData.Wordxs(Parses(Wordx).WordxKey).Keyword, 1))
                Put(Bef, "")
                If InHilite(Wordx) Then
                    ' A hilite runs on over the gap to the next hilited word.
                    If Wordx < Wto AndAlso InHilite(Wordx + 1) Then Word &= Aft : Aft = ""
                    Codes &= HiliteCodes
                End If
                Put(Word, Codes)
                Put(Aft, "")
            Next
            Rtf.Append("\par ")
        Next
        Rtf.Append("}")
        Rtx.Rtf = Rtf.ToString
    End Sub

    ''' <summary>Text written as RTF: its control characters escaped, its line ends as \line, other letters as \u.</summary>
    Private Function RtfText(Text As String) As String
        Dim Rtf As New System.Text.StringBuilder
        For Each C As Char In Text
            Select Case C
                Case "\"c, "{"c, "}"c : Rtf.Append("\" & C)
                Case vbLf(0) : Rtf.Append("\line ")
                Case vbCr(0)
                Case Is > ChrW(127) : Rtf.Append("\u" & If(AscW(C) > 32767, AscW(C) - 65536, AscW(C)).ToString & "?")
                Case Else : Rtf.Append(C)
            End Select
        Next
        Return Rtf.ToString
    End Function
#End Region

End Module
