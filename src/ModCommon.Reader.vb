''' <summary>
''' The reader's helpers for a text box: the hover tooltip, widening a selection to whole words and
''' copying to the clipboard.
''' </summary>
Partial Module ModCommon

    ''' <summary>
    ''' Shows Text in a tooltip under the pointer over Ctl, titled by what the hover tag stands for. The
    ''' same text already showing is left alone, so moving over one name does not flicker. The screen
    ''' switches the tooltip off and disposes it when the pointer leaves the tags, so a new one is made
    ''' here (Ttp is given back to the screen).
    ''' </summary>
    Public Sub HtagShow(ByRef Ttp As ToolTip, ByVal Ctl As Control, ByVal Code As ModRtz.EnumHtagCode, ByVal Text As String)
        If Ttp IsNot Nothing AndAlso Ttp.Active AndAlso Equals(Ttp.Tag, Text) Then Exit Sub
        If Ttp IsNot Nothing Then Ttp.Dispose()
        Ttp = New ToolTip
        Ttp.Tag = Text
        Select Case Code
            Case ModRtz.EnumHtagCode.List : Ttp.ToolTipTitle = "Lists"
            Case ModRtz.EnumHtagCode.Word : Ttp.ToolTipTitle = "Word"
            Case ModRtz.EnumHtagCode.Verse : Ttp.ToolTipTitle = "Verse"
        End Select
        Dim Pointer As Point = Ctl.PointToClient(Cursor.Position)
        Ttp.Show(Text, Ctl, Pointer.X + 12, Pointer.Y + 20)
    End Sub

    ''' <summary>
    ''' Widens the selection of Rtx to the whole words it touches and drops the spaces and punctuation
    ''' at its ends; with OneWord only its first word is kept. A selection with no word in it is left
    ''' empty.
    ''' </summary>
    Public Sub RtxSelword(ByVal Rtx As RichTextBox, ByVal OneWord As Boolean)
        Dim Text As String = Rtx.Text
        Dim Low As Integer = Rtx.SelectionStart
        Dim High As Integer = Low + Rtx.SelectionLength   ' one past the last selected character
        Dim IsWordChar = Function(Posi As Integer) Posi >= 0 AndAlso Posi < Text.Length AndAlso
                             (Char.IsLetterOrDigit(Text(Posi)) OrElse Text(Posi) = "'"c OrElse Text(Posi) = ChrW(8217))
        ' Out to the word edges, then in past what is not a word.
        Do While IsWordChar(Low - 1) : Low -= 1 : Loop
        Do While IsWordChar(High) : High += 1 : Loop
        Do While Low < High AndAlso Not IsWordChar(Low) : Low += 1 : Loop
        Do While High > Low AndAlso Not IsWordChar(High - 1) : High -= 1 : Loop
        If OneWord Then
            Dim Posi As Integer = Low
            Do While Posi < High AndAlso IsWordChar(Posi) : Posi += 1 : Loop
            High = Posi
        End If
        Rtx.Select(Low, High - Low)
    End Sub

    ''' <summary>Puts Text on the clipboard in Format; an empty text leaves the clipboard as it was.</summary>
    Public Sub ClipboardSetText(ByVal Text As String, ByVal Format As TextDataFormat)
        If String.IsNullOrEmpty(Text) Then Exit Sub
        Clipboard.SetText(Text, Format)
    End Sub

End Module
