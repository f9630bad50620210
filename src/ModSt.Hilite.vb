''' <summary>
''' Rendering: HiliteVerse and HiliteFormat write verses and texts as Rtz (keyword colours, hilites, htags);
''' HilitePic draws Rtz into a picture itself and returns the htags that HtagGraXy hit-tests.
''' Picture-only Rtz: ├☺hsN┤ starts hilite style N over the words up to ├☺hs0┤; {├*├☺htag┤Code,Refx,Wpos,
''' Wlen,Text} (an ignorable destination in RTF) opens an htag that ├☺htagend┤ closes.
''' </summary>
Partial Module ModSt

#Region "SECTION HILITE"
    Private Const HtagEnd As String = "├☺htagend┤"
    ''' <summary>The hand-made lists whose names a word's list htag shows, in the pictures and in the reader's hover tags.</summary>
    Private ReadOnly HtagListids() As EnumListid = {EnumListid.ProperPeople, EnumListid.ProperPlaces, EnumListid.Parentheticals, EnumListid.Exclamations, EnumListid.Questions, EnumListid.OldTestaments}

    ''' <summary>
    ''' Rtz of the verses Mode.Refxs (each once, in order): its reference (Mode.RefStyle, underlined with
    ''' RefUnderline, on its own line with RefSkipLine), then its words as HiliteFormat writes them. A mode
    ''' that asks for no form of reference (Full, inline, not underlined: Chapter ID's) shows none. With
    ''' Flag the htags the mode asks for are written and added to Htags; ShowPrompt sets a memory verse's
    ''' prompt words in bold.
    ''' </summary>
    Public Function HiliteVerse(Mode As StructHiliteMode, Hilites() As StructHilite, Flag As Boolean, ByRef Htags() As StructHtag, Fontx As Integer, Fontsize As Single, ShowPrompt As Boolean) As String
        If Mode.Refxs Is Nothing Then Return String.Empty
        Dim Rtz As New System.Text.StringBuilder
        Dim ShowRef As Boolean = Mode.RefSkipLine Or Mode.RefUnderline Or Mode.RefStyle <> EnumRefStyle.Full
        For Each Refx As Integer In Mode.Refxs.Where(Function(R) R > 0).Distinct
            If ShowRef Then
                Dim Ref As String = RefxFormat(Refx, 0, Mode.RefStyle)
                Rtz.Append(ModRtz.RtzFontx(Fontx, Fontsize, 0, 0, If(Mode.RefUnderline, -1, 0)) & ModRtz.RtzColorx(ModSettings.EnumSettingsColors.TextVerse, True))
                If Flag And Mode.HtagVersesFlag Then Ref = HtagOpen(Htags, ModRtz.EnumHtagCode.Verse, Refx, 0, 0, Ref) & Ref & HtagEnd
                Rtz.Append(Ref & ModRtz.RtzFontx(Fontx, Fontsize, 0, 0, 0) & ModRtz.RtzColorx(ModSettings.EnumSettingsColors.Used0, True) & If(Mode.RefSkipLine, vbLf, " "))
            End If
            Dim Prompt As String = String.Empty
            If ShowPrompt AndAlso TextData.Verses(Refx)._Memory = EnumRangeFilter.Memory Then Prompt = MemoryGet(Refx).Prompt
            Rtz.Append(HiliteFormat(TextData.Verses(Refx).Text, Mode, Hilites, Flag, Htags, Refx, Fontx, Fontsize, Prompt) & vbLf)
        Next
        Return Rtz.ToString
    End Function

    ''' <summary>
    ''' Rtz of Text (verse Refx, or 0 for a text that is no verse) in settings font Fontx at Fontsize, word
    ''' by word (words are split at spaces; Wpos counts them from 1): up to Mode.UpToWpos with UseWpos; the
    ''' Hilites on Refx in their style; keyword colours (classes 1 to KeywordOccursHiliteLimit) when
    ''' Mode.Style is KeywordsColors and ColorFlag; people and places in bold with PeoplePlacesFlag; the
    ''' first words Prompt covers in bold. With Flag: word htags (HtagWordsFlag) and list htags naming the
    ''' hand-made lists a word is in (HtagListsFlag), added to Htags too.
    ''' </summary>
    Public Function HiliteFormat(Text As String, Mode As StructHiliteMode, Hilites() As StructHilite, Flag As Boolean, ByRef Htags() As StructHtag, Refx As Integer, Fontx As Integer, Fontsize As Single, Prompt As String) As String
        Dim Rtz As New System.Text.StringBuilder(ModRtz.RtzFontx(Fontx, Fontsize, 0, 0, 0) & ModRtz.RtzColorx(ModSettings.EnumSettingsColors.Used0, True))
        Dim Colors As Boolean = Mode.Style = ModRtz.EnumHiliteStyle.KeywordsColors And Mode.ColorFlag
        Dim PromptWords As Integer = If(String.IsNullOrEmpty(Prompt), 0, StringWordCount(Prompt))
        ' People and places: the words of those list entries in the verse (or the mode's verses).
        Dim Names As New HashSet(Of String)
        If Mode.PeoplePlacesFlag And (Refx > 0 Or Mode.Refxs IsNot Nothing) Then
            Dim Refxs() As Integer = If(Refx > 0, {Refx}, Mode.Refxs)
            For Each Entry As StructEntry In ManlistEntrys(Refxs.Min, Refxs.Max, {EnumListid.ProperPeople, EnumListid.ProperPlaces})
                Dim Parse() As ModCommon.StructParse = ParseText(Entry.Text, True, 0, True, "")
                For Parsex As Integer = 1 To Parse.GetUpperBound(0) : Names.Add(Parse(Parsex).Word) : Next
            Next
        End If
        Dim Lists As List(Of StructEntry) = If(Flag And Mode.HtagListsFlag And Refx > 0, ManlistEntrys(Refx, Refx, HtagListids), New List(Of StructEntry))
        Dim Words() As String = Text.Split(" "c)
        Dim Open As Integer = -1 ' the hilite whose run of words is open
        For Wpos As Integer = 1 To Words.Length
            If Mode.UseWpos And Wpos > Mode.UpToWpos Then Exit For
            ' Consecutive words of one hilite make one run, the spaces between them included.
            Dim Hilitex As Integer = HiliteAt(Hilites, Refx, Wpos)
            If Hilitex <> Open Then
                If Open >= 0 Then Rtz.Append("├☺hs0┤")
                If Wpos > 1 Then Rtz.Append(" ")
                If Hilitex >= 0 Then Rtz.Append("├☺hs" & CInt(Hilites(Hilitex).Style) & "┤")
                Open = Hilitex
            ElseIf Wpos > 1 Then
                Rtz.Append(" ")
            End If
            Dim Word As String = Words(Wpos - 1).Replace("#", "")
            If Word = String.Empty Then Continue For
            Dim Parse() As ModCommon.StructParse = ParseText(Word, True, 0, True, "")
            Dim Parsed As Boolean = Parse IsNot Nothing AndAlso Parse.GetUpperBound(0) >= 1
            Dim Closes As Integer = 0
            For Each Entry As StructEntry In Lists
                With Entry.Locations(0)
                    If Wpos >= .Wpos And Wpos < .Wpos + Math.Max(.Wlen, 1) Then
                        Rtz.Append(HtagOpen(Htags, ModRtz.EnumHtagCode.List, Refx, .Wpos, .Wlen, ListidTitle(Entry.Listid, True))) : Closes += 1
                    End If
                End With
            Next
            If Flag And Mode.HtagWordsFlag And Parsed Then Rtz.Append(HtagOpen(Htags, ModRtz.EnumHtagCode.Word, Refx, Wpos, 1, Word)) : Closes += 1
            Dim Bold As Boolean = Wpos <= PromptWords OrElse (Parsed AndAlso Char.IsUpper(Word.FirstOrDefault(Function(Ch) Char.IsLetter(Ch))) AndAlso Names.Contains(Parse(1).Word))
            Dim Keyword As Integer = If(Colors And Parsed, TextData.Wordxs(Parse(1).WordxKey).Keyword, 0)
            If Keyword > KeywordOccursHiliteLimit Then Keyword = 0
            If Bold Then Rtz.Append("├b┤")
            If Keyword > 0 Then Rtz.Append(ModRtz.RtzColorx(Keyword, True))
            Rtz.Append(Word)
            If Keyword > 0 Then Rtz.Append(ModRtz.RtzColorx(ModSettings.EnumSettingsColors.Used0, True))
            If Bold Then Rtz.Append("├b0┤")
            For Closex As Integer = 1 To Closes : Rtz.Append(HtagEnd) : Next
        Next
        If Open >= 0 Then Rtz.Append("├☺hs0┤")
        Return Rtz.ToString
    End Function

    ''' <summary>The first hilite (not of style None) on word Wpos of verse Refx, or -1.</summary>
    Private Function HiliteAt(Hilites() As StructHilite, Refx As Integer, Wpos As Integer) As Integer
        If Hilites Is Nothing Or Refx = 0 Then Return -1
        For Hilitex As Integer = 0 To Hilites.GetUpperBound(0)
            With Hilites(Hilitex)
                If .Style <> ModRtz.EnumHiliteStyle.None And .Location.Refx = Refx And Wpos >= .Location.Wpos And Wpos < .Location.Wpos + Math.Max(.Location.Wlen, 1) Then Return Hilitex
            End With
        Next
        Return -1
    End Function

    ''' <summary>Adds an htag to Htags and returns the Rtz that opens it in the picture.</summary>
    Private Function HtagOpen(ByRef Htags() As StructHtag, Code As ModRtz.EnumHtagCode, Refx As Integer, Wpos As Integer, Wlen As Integer, Text As String) As String
        Dim Htagx As Integer = If(Htags Is Nothing, 0, Htags.Length)
        ReDim Preserve Htags(Htagx)
        Htags(Htagx).Code = Code : Htags(Htagx).Text = Text
        Htags(Htagx).Location.Refx = Refx : Htags(Htagx).Location.Wpos = Wpos : Htags(Htagx).Location.Wlen = Wlen
        Return "{├*├☺htag┤" & CInt(Code) & "," & Refx & "," & Wpos & "," & Wlen & "," & Text.Replace("}", ")") & "}"
    End Function

    ''' <summary>The entries of the hand-made lists Listids in verses RefxLow to RefxHigh, each with its Listid.</summary>
    Private Function ManlistEntrys(RefxLow As Integer, RefxHigh As Integer, Listids() As EnumListid) As List(Of StructEntry)
        Dim Range As New StructRange With {.Type = EnumRangeType.Custom, .CustomRefxLow = RefxLow, .CustomRefxHigh = RefxHigh}
        Dim Entrys As New List(Of StructEntry)
        For Each Listid As EnumListid In Listids
            Dim Found() As StructEntry = ManlistDbread(Range, {Listid}, EnumSortOrder.Chrono, 0, 0, 0, "", False, False, False, False, False)
            If Found Is Nothing Then Continue For
            For Foundx As Integer = 0 To Found.GetUpperBound(0)
                If Found(Foundx).Locations Is Nothing Then Continue For
                Found(Foundx).Listid = Listid
                Entrys.Add(Found(Foundx))
            Next
        Next
        Return Entrys
    End Function

    ''' <summary>Sorts hilites by verse and word position.</summary>
    Public Sub HiliteSort(Hilites() As StructHilite)
        If Hilites Is Nothing Then Exit Sub
        Array.Sort(Hilites, Function(A As StructHilite, B As StructHilite) If(A.Location.Refx <> B.Location.Refx, A.Location.Refx.CompareTo(B.Location.Refx), A.Location.Wpos.CompareTo(B.Location.Wpos)))
    End Sub

    ''' <summary>The word position (1 up, words split at spaces) of 1-based character Posi in verse Refx.</summary>
    Public Function PosiToWposFromRefx(Refx As Integer, Posi As Integer) As Integer
        Dim Text As String = TextData.Verses(Refx).Text
        Return IndexOfCount(Text.Substring(0, Math.Min(Math.Max(Posi - 1, 0), Text.Length)), " ") + 1
    End Function

    ''' <summary>
    ''' The htags whose rectangle lies within Slop pixels of X, Y, nearest first (a hit inside first), or
    ''' Nothing.
    ''' </summary>
    Public Function HtagGraXy(Htags() As StructHtag, Slop As Integer, X As Integer, Y As Integer) As Integer()
        If Htags Is Nothing Then Return Nothing
        Dim Hits As New List(Of KeyValuePair(Of Integer, Integer))
        For Htagx As Integer = 0 To Htags.GetUpperBound(0)
            Dim R As Rectangle = Htags(Htagx).Rect
            Dim Dx As Integer = Math.Max(0, Math.Max(R.Left - X, X - (R.Right - 1)))
            Dim Dy As Integer = Math.Max(0, Math.Max(R.Top - Y, Y - (R.Bottom - 1)))
            If Dx <= Slop And Dy <= Slop Then Hits.Add(New KeyValuePair(Of Integer, Integer)(Htagx, Dx * Dx + Dy * Dy))
        Next
        If Hits.Count = 0 Then Return Nothing
        Return Hits.OrderBy(Function(H) H.Value).Select(Function(H) H.Key).ToArray
    End Function
#End Region

#Region "SECTION HILITE PICTURE"
    ''' <summary>
    ''' Draws Rtz (and the plain Text after it) into Pic at the width of Pan, Pic's height following the
    ''' text (Pan scrolls it); with Flag Pan scrolls to the first hilite, else to the top. Returns the htags
    ''' with their rectangles in Pic (one a line for an htag that wraps).
    ''' </summary>
    Public Function HilitePic(Pan As Panel, Pic As PictureBox, Rtz As String, Text As String, Flag As Boolean) As StructHtag()
        Dim Width As Integer = Pan.ClientSize.Width + If(Pan.VerticalScroll.Visible, SystemInformation.VerticalScrollBarWidth, 0) - 2 * Pic.Left
        Dim Htags() As StructHtag = Nothing, First As Rectangle
        Dim Bmp As Bitmap = RtzDraw(Rtz & Text, Math.Max(Width, 20), Pic.BackColor, Htags, First)
        If Pan.AutoScroll And Pic.Top + Bmp.Height > Pan.ClientSize.Height And Width > SystemInformation.VerticalScrollBarWidth + 20 Then
            Bmp.Dispose()
            Bmp = RtzDraw(Rtz & Text, Width - SystemInformation.VerticalScrollBarWidth, Pic.BackColor, Htags, First)
        End If
        Dim Old As Image = Pic.Image
        Pic.Image = Bmp
        Pic.Size = Bmp.Size
        If Old IsNot Nothing Then Old.Dispose()
        Pan.AutoScrollPosition = If(Flag And Not First.IsEmpty, New Point(0, Math.Max(First.Top - 10, 0)), Point.Empty)
        Return Htags
    End Function

    ''' <summary>Lays out and draws Rtz Width pixels wide; returns the picture, its htags and the first hilite's rectangle.</summary>
    Friend Function RtzDraw(Rtz As String, Width As Integer, BackColor As Color, ByRef Htags() As StructHtag, ByRef FirstHilite As Rectangle) As Bitmap
        Dim Layout As New RtzLayout(Width)
        Try
            Layout.Parse(Rtz)
            Return Layout.Draw(BackColor, Htags, FirstHilite)
        Finally
            Layout.Dispose()
        End Try
    End Function

    ''' <summary>A run of text in one style, placed at X on Line.</summary>
    Private Class RtzPiece
        Public Text As String
        Public Font As Font
        Public Fore As Color
        Public Back As Color
        Public Style As ModRtz.EnumHiliteStyle
        Public Run As Integer
        Public Htags() As Integer
        Public X As Single
        Public Width As Single
        Public Ink As Single ' the width without trailing spaces
        Public Ascent As Single
        Public Height As Single
        Public Line As Integer
    End Class

    Private Structure RtzState
        Public Fontx As Integer
        Public Size As Single
        Public Bold As Boolean
        Public Italic As Boolean
        Public Underline As Boolean
        Public Fore As Color
        Public Back As Color
    End Structure

    ''' <summary>Reads Rtz into pieces wrapped at word ends, then draws them.</summary>
    Private Class RtzLayout
        Implements IDisposable
        Private ReadOnly Pieces As New List(Of RtzPiece)
        Private ReadOnly Word As New List(Of RtzPiece) ' the pieces of the word not yet placed
        Private ReadOnly Ascents As New List(Of Single) From {0}
        Private ReadOnly Descents As New List(Of Single) From {0}
        Private ReadOnly Tags As New List(Of StructHtag)
        Private ReadOnly Opens As New List(Of Integer)
        Private ReadOnly Fonts As New Dictionary(Of String, Font)
        Private ReadOnly Buf As New System.Text.StringBuilder
        Private ReadOnly Fmt As StringFormat
        Private ReadOnly Measure As New Bitmap(1, 1)
        Private ReadOnly G As Graphics
        Private ReadOnly Width As Integer
        Private St As RtzState
        Private Style As ModRtz.EnumHiliteStyle
        Private Run As Integer
        Private Const Margin As Single = 2 ' left and right, room for a hilite's edge
        Private X As Single = Margin
        Private Indent As Single = Margin

        Public Sub New(Width As Integer)
            Me.Width = Width
            St.Fontx = 1 : St.Size = ModSettings.SettingsFonts(0, ModSettings.EnumSettingsFonts.Text).Font.Size : St.Fore = Color.Black : St.Back = Color.Empty
            Fmt = CType(StringFormat.GenericTypographic.Clone, StringFormat)
            Fmt.FormatFlags = Fmt.FormatFlags Or StringFormatFlags.MeasureTrailingSpaces
            G = Graphics.FromImage(Measure)
            G.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        End Sub

        Public Sub Parse(Rtz As String)
            Dim Posi As Integer = 0
            Do While Posi < Rtz.Length
                Dim C As Char = Rtz(Posi)
                Select Case C
                    Case "├"c
                        Dim Posj As Integer = Rtz.IndexOf("┤"c, Posi) : If Posj < 0 Then Posj = Rtz.Length
                        Control(Rtz.Substring(Posi + 1, Posj - Posi - 1)) : Posi = Posj + 1 : Continue Do
                    Case "{"c
                        ' Braces are text (FrmSq's Wingdings bullet is "}"), but for a destination {├*...}.
                        If String.CompareOrdinal(Rtz, Posi + 1, "├*", 0, 2) = 0 Then
                            Dim Posj As Integer = Rtz.IndexOf("}"c, Posi) : If Posj < 0 Then Posj = Rtz.Length
                            Destination(Rtz.Substring(Posi + 3, Math.Max(Posj - Posi - 3, 0))) : Posi = Posj + 1 : Continue Do
                        End If
                        Buf.Append(C)
                    Case CChar(vbCr)
                    Case CChar(vbLf)
                        Flush() : PlaceWord() : NewLine(True)
                    Case CChar(vbTab)
                        Buf.Append(" "c)
                    Case Else
                        Buf.Append(C)
                End Select
                Posi += 1
            Loop
            Flush() : PlaceWord()
        End Sub

        ''' <summary>A control word (├word┤, ☺ for the picture-only ones).</summary>
        Private Sub Control(Word As String)
            Dim M As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(Word.TrimStart("☺"c), "^([A-Za-z]+)(-?[0-9]*)")
            Dim Name As String = M.Groups(1).Value.ToLower
            Dim Numbered As Boolean = M.Groups(2).Value <> ""
            Dim N As Integer = If(Numbered, CInt(M.Groups(2).Value), 0)
            Flush()
            Select Case Name
                Case "f" : St.Fontx = N
                Case "fs" : St.Size = If(N > 0, N / 2.0F, ModSettings.SettingsFonts(0, ModSettings.EnumSettingsFonts.Text).Font.Size)
                Case "b" : St.Bold = Not Numbered Or N <> 0
                Case "i" : St.Italic = Not Numbered Or N <> 0
                Case "ul" : St.Underline = Not Numbered Or N <> 0
                Case "ulnone" : St.Underline = False
                Case "cf" : St.Fore = SettingsColor(N)
                Case "highlight" : St.Back = If(N = 0, Color.Empty, SettingsColor(N))
                Case "par", "line" : PlaceWord() : NewLine(Name = "par")
                Case "li"
                    Indent = Margin + N : If X < Indent Then X = Indent
                Case "tab" : Buf.Append(" "c)
                Case "hs"
                    Style = CType(N, ModRtz.EnumHiliteStyle) : If N <> 0 Then Run += 1
                Case "htagend"
                    If Opens.Count > 0 Then Opens.RemoveAt(Opens.Count - 1)
            End Select
        End Sub

        ''' <summary>An ignorable destination ({├*...}): an htag opening, else skipped.</summary>
        Private Sub Destination(Text As String)
            If Not Text.StartsWith("├☺htag┤") Then Exit Sub
            Flush()
            Dim Parts() As String = Text.Substring(7).Split(New Char() {","c}, 5)
            If Parts.Length < 5 Then Exit Sub
            Dim Htag As New StructHtag
            Htag.Code = CType(Val(Parts(0)), ModRtz.EnumHtagCode) : Htag.Text = Parts(4)
            Htag.Location.Refx = CInt(Val(Parts(1))) : Htag.Location.Wpos = CInt(Val(Parts(2))) : Htag.Location.Wlen = CInt(Val(Parts(3)))
            Tags.Add(Htag) : Opens.Add(Tags.Count - 1)
        End Sub

        Private Function SettingsColor(Colorx As Integer) As Color
            Return ModSettings.SettingsColors(0, Colorx).Color
        End Function

        Private Function CurFont() As Font
            Dim Base As Font = ModSettings.SettingsFonts(0, St.Fontx).Font
            Dim FStyle As FontStyle = Base.Style Or If(St.Bold, FontStyle.Bold, 0) Or If(St.Italic, FontStyle.Italic, 0) Or If(St.Underline, FontStyle.Underline, 0)
            Dim Key As String = Base.Name & "|" & St.Size & "|" & CInt(FStyle)
            Dim Fnt As Font = Nothing
            If Not Fonts.TryGetValue(Key, Fnt) Then Fnt = New Font(Base.Name, St.Size, FStyle) : Fonts.Add(Key, Fnt)
            Return Fnt
        End Function

        Private Function FontAscent(Fnt As Font) As Single
            Return Fnt.GetHeight(G) * Fnt.FontFamily.GetCellAscent(Fnt.Style) / Fnt.FontFamily.GetLineSpacing(Fnt.Style)
        End Function

        ''' <summary>The buffered text, cut after each run of spaces: each cut ends a word.</summary>
        Private Sub Flush()
            If Buf.Length = 0 Then Exit Sub
            Dim Text As String = Buf.ToString : Buf.Clear()
            Dim Start As Integer = 0
            Do While Start < Text.Length
                Dim Posi As Integer = Text.IndexOf(" "c, Start)
                If Posi < 0 Then AddPiece(Text.Substring(Start)) : Exit Do
                Do While Posi < Text.Length AndAlso Text(Posi) = " "c : Posi += 1 : Loop
                AddPiece(Text.Substring(Start, Posi - Start)) : PlaceWord()
                Start = Posi
            Loop
        End Sub

        Private Sub AddPiece(Text As String)
            Dim Fnt As Font = CurFont()
            Dim Piece As New RtzPiece With {.Text = Text, .Font = Fnt, .Fore = St.Fore, .Back = St.Back, .Style = Style, .Run = Run, .Htags = Opens.ToArray}
            Piece.Width = G.MeasureString(Text, Fnt, PointF.Empty, Fmt).Width
            Piece.Ink = If(Text.TrimEnd = Text, Piece.Width, G.MeasureString(Text.TrimEnd, Fnt, PointF.Empty, Fmt).Width)
            Piece.Height = Fnt.GetHeight(G) : Piece.Ascent = FontAscent(Fnt)
            Word.Add(Piece)
        End Sub

        ''' <summary>Places the word on this line, or on the next when it does not fit.</summary>
        Private Sub PlaceWord()
            If Word.Count = 0 Then Exit Sub
            Dim Wide As Single = Word.Sum(Function(P) P.Width) - Word.Last.Width + Word.Last.Ink
            If X + Wide > Width - Margin And X > Indent Then NewLine(False)
            Dim Line As Integer = Ascents.Count - 1
            For Each Piece As RtzPiece In Word
                Piece.X = X : Piece.Line = Line : X += Piece.Width
                Ascents(Line) = Math.Max(Ascents(Line), Piece.Ascent)
                Descents(Line) = Math.Max(Descents(Line), Piece.Height - Piece.Ascent)
                Pieces.Add(Piece)
            Next
            Word.Clear()
        End Sub

        ''' <summary>Starts a line; an empty line takes the height of the current font. A paragraph ends the indent.</summary>
        Private Sub NewLine(Paragraph As Boolean)
            Dim Line As Integer = Ascents.Count - 1
            If Ascents(Line) = 0 And Descents(Line) = 0 Then
                Dim Fnt As Font = CurFont()
                Ascents(Line) = FontAscent(Fnt) : Descents(Line) = Fnt.GetHeight(G) - Ascents(Line)
            End If
            Ascents.Add(0) : Descents.Add(0)
            If Paragraph Then Indent = Margin
            X = Indent
        End Sub

        Public Function Draw(BackColor As Color, ByRef Htags() As StructHtag, ByRef FirstHilite As Rectangle) As Bitmap
            Dim Tops(Ascents.Count) As Single
            For Line As Integer = 0 To Ascents.Count - 1 : Tops(Line + 1) = Tops(Line) + Ascents(Line) + Descents(Line) : Next
            Dim Bmp As New Bitmap(Width, Math.Max(1, CInt(Math.Ceiling(Tops(Ascents.Count))) + 2))
            FirstHilite = Rectangle.Empty
            Using Gr As Graphics = Graphics.FromImage(Bmp)
                Gr.Clear(BackColor)
                Gr.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                Gr.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                For Each Piece As RtzPiece In Pieces.Where(Function(P) Not P.Back.IsEmpty)
                    Using Brush As New SolidBrush(Piece.Back)
                        Gr.FillRectangle(Brush, Piece.X, Tops(Piece.Line), Piece.Width, Tops(Piece.Line + 1) - Tops(Piece.Line))
                    End Using
                Next
                ' The hilites: one shape for each run of words on a line.
                For Each Group In Pieces.Where(Function(P) P.Style <> ModRtz.EnumHiliteStyle.None And P.Style <> ModRtz.EnumHiliteStyle.KeywordsColors).GroupBy(Function(P) New With {Key P.Run, Key P.Line})
                    Dim Line As Integer = Group.Key.Line
                    Dim Left As Single = Group.Min(Function(P) P.X), Right As Single = Group.Max(Function(P) P.X + P.Ink)
                    Dim Ascent As Single = Group.Max(Function(P) P.Ascent)
                    Dim R As New RectangleF(Left - 2, Tops(Line) + Ascents(Line) - Ascent, Right - Left + 4, Group.Max(Function(P) P.Height))
                    If FirstHilite.IsEmpty Then FirstHilite = Rectangle.Round(R)
                    Select Case Group.First.Style
                        Case ModRtz.EnumHiliteStyle.KeywordsRoundInverse
                            Using Path As New Drawing2D.GraphicsPath
                                Dim D As Single = Math.Min(R.Height, R.Width)
                                Path.AddArc(R.X, R.Y, D, D, 90, 180)
                                Path.AddArc(R.Right - D, R.Y, D, D, 270, 180)
                                Path.CloseFigure()
                                Gr.FillPath(Brushes.Black, Path)
                            End Using
                        Case ModRtz.EnumHiliteStyle.KeywordsSquareInverse
                            Gr.FillRectangle(Brushes.Black, R)
                        Case ModRtz.EnumHiliteStyle.ShadeBlackWithWhiteSquare
                            Gr.FillRectangle(Brushes.Black, R)
                            Gr.DrawRectangle(Pens.White, R.X + 1, R.Y + 1, R.Width - 2, R.Height - 2)
                        Case ModRtz.EnumHiliteStyle.ShadeGrayWithBlackSquare
                            Gr.FillRectangle(Brushes.Gray, R)
                            Gr.DrawRectangle(Pens.Black, R.X, R.Y, R.Width, R.Height)
                        Case ModRtz.EnumHiliteStyle.ConcordanceDot
                            Dim Dot As Single = Math.Max(3, R.Height / 6)
                            Using Brush As New SolidBrush(Group.First.Fore)
                                Gr.FillEllipse(Brush, (Left + Right - Dot) / 2, Tops(Line) + Ascents(Line) + 1, Dot, Dot)
                            End Using
                    End Select
                Next
                For Each Piece As RtzPiece In Pieces
                    Select Case Piece.Style
                        Case ModRtz.EnumHiliteStyle.ShadeGrayWithBlackSquare
                            Continue For ' the square hides the word
                        Case ModRtz.EnumHiliteStyle.KeywordsRoundInverse, ModRtz.EnumHiliteStyle.KeywordsSquareInverse, ModRtz.EnumHiliteStyle.ShadeBlackWithWhiteSquare
                            Gr.DrawString(Piece.Text, Piece.Font, Brushes.White, Piece.X, Tops(Piece.Line) + Ascents(Piece.Line) - Piece.Ascent, Fmt)
                        Case Else
                            Using Brush As New SolidBrush(Piece.Fore)
                                Gr.DrawString(Piece.Text, Piece.Font, Brush, Piece.X, Tops(Piece.Line) + Ascents(Piece.Line) - Piece.Ascent, Fmt)
                            End Using
                    End Select
                Next
            End Using
            ' The htags: the pieces each holds, one rectangle a line.
            Dim Found As New List(Of StructHtag)
            For Tagx As Integer = 0 To Tags.Count - 1
                Dim Index As Integer = Tagx
                For Each Group In Pieces.Where(Function(P) P.Htags.Contains(Index)).GroupBy(Function(P) P.Line)
                    Dim Htag As StructHtag = Tags(Tagx)
                    Htag.Rect = Rectangle.Round(RectangleF.FromLTRB(Group.Min(Function(P) P.X), Tops(Group.Key), Group.Max(Function(P) P.X + P.Ink), Tops(Group.Key + 1)))
                    Found.Add(Htag)
                Next
            Next
            Htags = Found.ToArray
            Return Bmp
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            For Each Fnt As Font In Fonts.Values : Fnt.Dispose() : Next
            Fmt.Dispose() : G.Dispose() : Measure.Dispose()
        End Sub
    End Class
#End Region

End Module
