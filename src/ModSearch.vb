Module ModSearch

  Enum EnumSearchStyle
    Full
    Popup
    Compact
  End Enum

  ''' <summary>
  ''' Narrows word-search results to verses whose text, punctuation included, contains Key exactly,
  ''' ignoring case. Only each entry's first location is checked.
  ''' </summary>
  Function SearchKeyEntryWithPunctuation(ByVal Range As ModSt.StructRange, ByVal Key As String, ByVal ShowProgressFlag As Boolean) As List(Of ModSt.StructEntry)
    '**************************************************************************
    'Purpose WYSWYG search of text WITH punctuation; returns location of matches
    'Inputs  Range = refx range to search
    '        Key = string to search for
    'Assume  Key is at least one word
    '**************************************************************************
    Dim Entries As New List(Of ModSt.StructEntry)

    Key = Key.ToUpper
    Dim ResultsBase As List(Of ModSt.StructEntry) = ModSt.SearchKeyEntry(Range, Key, False, Nothing, ShowProgressFlag)
    If ResultsBase.Count > 0 Then
      For Each Entry As ModSt.StructEntry In ResultsBase
        Dim Posi As Integer = TextData.Verses(Entry.Locations(0).Refx).Text.ToUpper.IndexOf(Key)
        If Posi >= 0 Then Entries.Add(Entry)
      Next
    End If
    Return Entries

  End Function

  ''' <summary>
  ''' Validates keys separated by "&amp;". It returns one normalized key per token, or an empty list
  ''' if any word is not in the text. Words containing "*" are accepted as wildcards.
  ''' </summary>
  Function SearchKeyValidate(ByRef Txt As TextBox, ByVal SearchStyle As EnumSearchStyle) As List(Of String)
    '*****************************************************************
    'Purpose Validate search keys submitted to text search.
    '        If key contains a valid word, complete it.
    '        If key contains no valid word, return error
    'Updates beep if error, message if error
    '        Txt.SelectionStart and SelectionLength if error
    '******************************************************************
    Dim Keys As New List(Of String)

    ' Popup style lets an empty key through, so it becomes a single empty token.
    If Txt.Text.Trim = String.Empty And SearchStyle <> EnumSearchStyle.Popup Then
      Beep() : UpdateMessage(True, "No search key entered.", False)
      Return Keys
    End If
    Dim KeyNew As String = String.Empty
    Dim PosiError As Integer = -1
    Dim LenError As Integer
    Dim Tokens() As String = Txt.Text.Split(CChar("&"))
    For Each Token As String In Tokens
      Token = Token.Trim.ToUpper
      Dim KeyToken As String = String.Empty
      Dim AParseWord As ModCommon.StructParse() = ModSt.ParseText(Token, True, 0, False, KeyToken)
      If AParseWord Is Nothing = False Then
        If KeyNew <> "" Then KeyNew &= " & "
        ' Index 0 of the parse result is never examined; words start at 1.
        For Count As Integer = 1 To AParseWord.GetUpperBound(0)
          If AParseWord(Count).Word = "" Then Continue For
          If AParseWord(Count).WordxKey = 0 And AParseWord(Count).Word.IndexOf("*") = -1 Then
            With Txt
              .Focus()
              .SelectionStart = AParseWord(Count).Posi
              .SelectionLength = AParseWord(Count).Word.Length
            End With
            Beep()
            UpdateMessage(True, "Word not in text.", False)
            ' Only the first bad word is kept. Its raw position is offset by the text already
            ' built. For example, after "LOVE & " (7 characters) a word at raw position 0 is
            ' selected at 7.
            If PosiError = -1 Then
              PosiError = KeyNew.Length + AParseWord(Count).PosiRaw
              LenError = AParseWord(Count).Word.Length
            End If
          End If
        Next
        Keys.Add(KeyToken)
        KeyNew = KeyNew & KeyToken
      End If
    Next Token
    ' Setting Text resets the selection, so the error selection is reapplied after it.
    Txt.Text = KeyNew
    If PosiError >= 0 Then
      Txt.SelectionStart = PosiError
      Txt.SelectionLength = LenError
      Keys.Clear()
    End If
    Return Keys

  End Function

  Function SearchWordsEntry(ByVal Range As ModSt.StructRange, ByVal Key As String) As List(Of ModSt.StructEntry)
    '**************************************************************************************
    'Purpose Search verses for key, returning all instances of all words in key as entries
    'Inputs  Range = refx range to search
    '        Key = string to search for
    '**************************************************************************************
    Dim Entries As New List(Of ModSt.StructEntry)

    For Each Refx As Integer In ModSt.RangeRefxs(Range)
      ' The leading space on both text and key makes matches start only at word boundaries. "
      ' LOVE" does not match inside "GLOVE".
      Dim Text As String = " " & ModSt.ParseWords(TextData.Verses(Refx).Text.ToUpper, 0, 0, False, False)
      Dim Posies() As Integer = ModSt.IndexOfRawwordsAll(Text, " " & Key)
      If Posies Is Nothing = False Then
        For Count As Integer = 0 To Posies.GetUpperBound(0)
          ' Counting spaces up to the match gives the 1-based word number. In " IN THE BEGINNING",
          ' "THE" gets Wpos 2.
          Dim Wpos As Integer = IndexOfCount(Text.Substring(0, Posies(Count) + 1), " ")
          Dim NewEntry As New ModSt.StructEntry
          With NewEntry
            .Text = Key.Replace("*", "")
            ReDim .Locations(0)
            .Locations(0).Refx = Refx
            .Locations(0).Wpos = Wpos
            ' Word count of the key. For example, "IN THE" gives 2.
            .Locations(0).Wlen = IndexOfCount(Key.Trim, " ") + 1
            .Locations(0).PosiLen = .Text.Length
          End With
          Entries.Add(NewEntry)
        Next
      End If
    Next
    Return Entries

  End Function
  ''' <summary>
  ''' Each verse read back gets one entry, highlighting every hit of every key in it.
  ''' </summary>
  Function SearchAllTheWords(ByVal Range As ModSt.StructRange, ByVal Keys As List(Of String)) As List(Of ModSt.StructEntry)
    '************************************************************************
    'Purpose Return verse entries for last verse in range for each key
    'Inputs  Range = refx range to search
    '        Keys = strings to search for
    'Assume  Txt = valid key
    'Returns Entries = key entries for each key in text
    '************************************************************************
    Dim Entries As New List(Of ModSt.StructEntry)

    Dim Verses() As ModSt.StructTextData.StructVerse = ModSt.VerseDbread(Range, Keys, True)
    If Verses Is Nothing = False Then
      ' Verse index 0 is not used.
      For Count As Integer = 1 To Verses.Length - 1
        Dim Refx As Integer = Verses(Count).Key
        Dim NewEntry As New ModSt.StructEntry
        ReDim NewEntry.Locations(0)
        NewEntry.Locations(0).Refx = Refx
        Dim Hcount As Integer = 0
        For Each Key As String In Keys
          Dim KeyLen As Integer = IndexOfCount(Key, " ") + 1
          ' Each key is searched again within this single verse to get its word locations.
          Dim TempEntries As List(Of ModSt.StructEntry) = SearchKeyEntry(New ModSt.StructRange With {.Type = ModSt.EnumRangeType.Custom, .CustomRefxLow = Refx, .CustomRefxHigh = Refx}, Key.ToUpper, False, Nothing, False)
          If TempEntries.Count > 0 Then
            For Each Entry As ModSt.StructEntry In TempEntries
              ' Hilite grows one slot per hit and stays Nothing when the verse has no hits.
              ReDim Preserve NewEntry.Hilite(Hcount)
              NewEntry.Hilite(Hcount).Style = EnumHiliteStyle.KeywordsSquareInverse
              NewEntry.Hilite(Hcount).Location = Entry.Locations(0)
              Hcount += 1
            Next
          End If
        Next Key
        Entries.Add(NewEntry)
      Next Count
    End If
    Return Entries

  End Function
  Sub SearchPopup(ByVal Frm As Form, ByVal Rtx As RichTextBoxEx, ByVal Key As String)
    '*****************************************************************************
    'Purpose       Display popup frmSearch with current keyword
    'Inputs        Parent = form calling (dialog parent)
    '              Rtx = current rich text box
    '              Key = text to search for (selected text)
    '*****************************************************************************
    If IndexOfCount(Key, " ") > 5 Then
      ' Reached when the key has more than five spaces, for example seven single-spaced words.
      MessageBox.Show("Search key too long. Select a word or short phrase to search.", ProgTitle, MessageBoxButtons.OK)
      Exit Sub
    End If
    ' The popup opens only if the key has at least one hit; otherwise there is just a beep.
    Dim Results As List(Of ModSt.StructEntry) = ModSt.SearchKeyEntry(Nothing, Key, False, Nothing, True)
    If Results.Count > 0 Then
      With New FrmSearch
        .PublicRange = Nothing
        .PublicStyle = EnumSearchStyle.Popup
        .PublicKey = Key
        .ShowIcon = False
        .Height = 200 : .Width = 500
        .Owner = Frm
        .Show()
        .Activate()
      End With
    Else : Beep()
    End If
    ' The selection is cleared whether or not the popup opened.
    Rtx.SelectionLength = 0

  End Sub

End Module
