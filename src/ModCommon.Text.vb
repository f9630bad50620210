''' <summary>
''' Strings: the word parser every screen shares and small string helpers. A word is a run of letters
''' and digits, with apostrophes inside it ("HARBOR'S"); in a search key (TextFlag False) "*" is a word
''' character too. "Rawwords" is a text reduced to its words, one space between each.
''' </summary>
Partial Module ModCommon

    Public Const CharSmartQuoteLeft As String = ChrW(&H201C)
    Public Const CharSmartQuoteRight As String = ChrW(&H201D)

    ''' <summary>
    ''' Splits Text into its words, from index 1 (index 0 is empty): each word with its place in Text
    ''' (Posi) and in Rawwords (PosiRaw), and the characters around it: Aft runs to the last blank before
    ''' the next word, Bef holds the rest (an opening bracket or quote), so Bef &amp; Word &amp; Aft of
    ''' every word give Text back. MaxWords > 0 stops after that many words. The case is kept.
    ''' </summary>
    Public Function ParseGeneric(Text As String, MaxWords As Integer, TextFlag As Boolean, ByRef Rawwords As String) As StructParse()
        Dim Parses As New List(Of StructParse) From {New StructParse With {.Word = "", .Bef = "", .Aft = ""}}
        Dim Words As New List(Of String)
        Dim Posi As Integer = 0, PosiRaw As Integer = 0
        If Text Is Nothing Then Text = String.Empty
        Do While MaxWords = 0 OrElse Words.Count < MaxWords
            Dim Start As Integer = Posi
            Do While Start < Text.Length AndAlso Not WordChar(Text, Start, TextFlag) : Start += 1 : Loop
            If Start >= Text.Length Then Exit Do
            Posi = Start
            Do While Posi < Text.Length AndAlso (WordChar(Text, Posi, TextFlag) OrElse
                (Text(Posi) = "'"c AndAlso Posi + 1 < Text.Length AndAlso WordChar(Text, Posi + 1, TextFlag)))
                Posi += 1
            Loop
            ' The gap since the last word: up to its last blank is that word's Aft, the rest is this Bef.
            Dim Prev As StructParse = Parses(Parses.Count - 1)
            Dim PrevEnd As Integer = If(Parses.Count = 1, 0, Prev.Posi + Prev.Word.Length)
            Dim Gap As String = Text.Substring(PrevEnd, Start - PrevEnd)
            Dim Split As Integer = If(Parses.Count = 1, 0, Gap.LastIndexOfAny({" "c, vbTab(0), vbCr(0), vbLf(0)}) + 1)
            If Split = 0 And Parses.Count > 1 Then Split = Gap.Length
            If Parses.Count > 1 Then Prev.Aft = Gap.Substring(0, Split) : Parses(Parses.Count - 1) = Prev
            Dim Word As String = Text.Substring(Start, Posi - Start)
            Parses.Add(New StructParse With {.Word = Word, .Posi = Start, .PosiRaw = PosiRaw, .Bef = Gap.Substring(Split), .Aft = ""})
            Words.Add(Word)
            PosiRaw += Word.Length + 1
        Loop
        If Parses.Count > 1 Then
            Dim Last As StructParse = Parses(Parses.Count - 1)
            Last.Aft = Text.Substring(Last.Posi + Last.Word.Length)
            Parses(Parses.Count - 1) = Last
        End If
        Rawwords = String.Join(" ", Words)
        Return Parses.ToArray
    End Function

    Private Function WordChar(Text As String, Posi As Integer, TextFlag As Boolean) As Boolean
        Return Char.IsLetterOrDigit(Text(Posi)) OrElse (Not TextFlag AndAlso Text(Posi) = "*"c)
    End Function

    ''' <summary>Splits Text at blanks into lines of at most Length characters (a longer word keeps a line of its own).</summary>
    Public Function ParseByLength(Text As String, Length As Integer) As List(Of String)
        Dim Lines As New List(Of String)
        Dim Line As String = String.Empty
        For Each Word As String In Text.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            If Line <> "" AndAlso Line.Length + 1 + Word.Length > Length Then Lines.Add(Line) : Line = String.Empty
            StringAddDelim(Line, " ")
            Line &= Word
        Next
        If Line <> "" Or Lines.Count = 0 Then Lines.Add(Line)
        Return Lines
    End Function

    ''' <summary>How many times Find occurs in Text, without overlaps.</summary>
    Public Function IndexOfCount(Text As String, Find As String) As Integer
        Dim Count As Integer = 0
        Dim Posi As Integer = Text.IndexOf(Find, StringComparison.Ordinal)
        Do While Posi >= 0
            Count += 1
            Posi = Text.IndexOf(Find, Posi + Find.Length, StringComparison.Ordinal)
        Loop
        Return Count
    End Function

    ''' <summary>True when every character of Text is a letter or one of Others.</summary>
    Public Function IsAlpha(Text As String, Others As String) As Boolean
        If Text = "" Then Return False
        Return Text.All(Function(C) Char.IsLetter(C) OrElse Others.IndexOf(C) >= 0)
    End Function

    ''' <summary>Text up to (not including) the first Delim, with Suffix added; Text itself when Delim is not in it.</summary>
    Public Function Truncate(Text As String, Delim As String, Suffix As String) As String
        Dim Posi As Integer = Text.IndexOf(Delim, StringComparison.Ordinal)
        If Posi < 0 Then Return Text
        Return Text.Substring(0, Posi) & Suffix
    End Function

    ''' <summary>The number of words in Text, counted as ParseGeneric counts them.</summary>
    Public Function StringWordCount(Text As String) As Integer
        Return ParseGeneric(Text, 0, True, "").Length - 1
    End Function

    ''' <summary>Adds Delim to Text when Text already holds something, ready for the next item.</summary>
    Public Sub StringAddDelim(ByRef Text As String, Delim As String)
        If Text <> "" Then Text &= Delim
    End Sub

    ''' <summary>Replaces Find with Replacement until no Find is left (once when Replacement holds Find).</summary>
    Public Function StringReplaceAll(Text As String, Find As String, Replacement As String) As String
        Do
            Text = Text.Replace(Find, Replacement)
        Loop While Text.Contains(Find) And Not Replacement.Contains(Find)
        Return Text
    End Function

End Module
