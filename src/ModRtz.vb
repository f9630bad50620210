''' <summary>
''' The program's "Rtz" text: RTF control words written with ├ for the backslash and ┤ for the space
''' after them; ☺ marks what only the picture renderer uses. RtzToRtf turns it back into RTF.
''' </summary>
Module ModRtz

    Public Enum EnumHiliteMode
        None
        Keywords
    End Enum

    Public Enum EnumHiliteStyle
        None
        KeywordsColors
        KeywordsRoundInverse
        KeywordsSquareInverse
        ShadeBlackWithWhiteSquare
        ShadeGrayWithBlackSquare
        ConcordanceDot
    End Enum

    ''' <summary>What a hot spot stands for; HtagRtxFind is given the code it looks for.</summary>
    Public Enum EnumHtagCode
        None = 0
        List = 1
        Word = 2
        Verse = 3
    End Enum

    ''' <summary>The tab tables RtfTabTable writes.</summary>
    Public Enum EnumTabTable
        None
        StandardSerif
    End Enum

    ''' <summary>
    ''' Rtz that selects settings font Fontx (a SettingsFonts slot) at Fontsize points; Bold, Italic and
    ''' Underline are on when not 0 (VB's True is -1).
    ''' </summary>
    Public Function RtzFontx(Fontx As Integer, Fontsize As Single, Bold As Integer, Italic As Integer, Underline As Integer) As String
        Return "├f" & Fontx & "┤├fs" & CInt(Fontsize * 2) & "┤" & If(Bold <> 0, "├b┤", "├b0┤") & If(Italic <> 0, "├i┤", "├i0┤") & If(Underline <> 0, "├ul┤", "├ulnone┤")
    End Function

    ''' <summary>Rtz that sets the text colour (Foreground) or else the back colour to settings colour Colorx.</summary>
    Public Function RtzColorx(Colorx As Integer, Foreground As Boolean) As String
        Return If(Foreground, "├cf", "├highlight") & Colorx & "┤"
    End Function

    ''' <summary>
    ''' Rtz to RTF: the picture-only parts (☺) are dropped, ├ and ┤ become the backslash and the space,
    ''' line feeds become paragraphs and characters past ASCII (but ¶, which callers split on) \u escapes.
    ''' </summary>
    Public Function RtzToRtf(Rtz As String) As String
        Rtz = System.Text.RegularExpressions.Regex.Replace(Rtz, "\{├\*├☺[^}]*\}|├☺[^┤]*┤", "")
        Dim Rtf As New System.Text.StringBuilder
        For Each C As Char In Rtz.Replace(vbCrLf, vbLf).Replace("☺", "")
            Select Case C
                Case "├"c : Rtf.Append("\")
                Case "┤"c : Rtf.Append(" ")
                Case CChar(vbLf) : Rtf.Append("\par ")
                Case Else
                    If AscW(C) > 127 And C <> "¶"c Then Rtf.Append("\u" & (AscW(C) - If(AscW(C) > 32767, 65536, 0)) & "?") Else Rtf.Append(C)
            End Select
        Next
        Return Rtf.ToString
    End Function

    ''' <summary>
    ''' The RTF font table of the settings fonts: \fN is SettingsFonts(0, N). With RtzFlag it is written
    ''' in Rtz (├ and ┤).
    ''' </summary>
    Public Function RtfFontTable(RtzFlag As Boolean) As String
        Dim Table As String = "{\fonttbl"
        For Fontx As Integer = 0 To ModSettings.SettingsFonts.GetUpperBound(1)
            Dim Name As String = ModSettings.SettingsFonts(0, Fontx).Font.Name
            Table &= "{\f" & Fontx & "\fnil" & If(Name.StartsWith("Wingdings") Or Name = "Symbol", "\fcharset2", "") & " " & Name & ";}"
        Next
        Table &= "}"
        If RtzFlag Then Table = System.Text.RegularExpressions.Regex.Replace(Table, "\\([a-z]+[0-9]*) ?", "├$1┤")
        Return Table
    End Function

    ''' <summary>The RTF colour table of the settings colours: \cfN is SettingsColors(0, N).</summary>
    Public Function RtfColorTable() As String
        Dim Table As String = "{\colortbl"
        For Colorx As Integer = 0 To ModSettings.SettingsColors.GetUpperBound(1)
            Dim Clr As Color = ModSettings.SettingsColors(0, Colorx).Color
            Table &= "\red" & Clr.R & "\green" & Clr.G & "\blue" & Clr.B & ";"
        Next
        Return Table & "}"
    End Function

    ''' <summary>
    ''' RTF paragraph tab stops: Tabs (pixels) when given, else the table's standard stops (StandardSerif:
    ''' every 30 pixels at 12 points, scaled by Fontsize); Indent (pixels), when given, the left indent.
    ''' </summary>
    Public Function RtfTabTable(Table As EnumTabTable, Fontsize As Single, Tabs() As Integer, Indent As Object) As String
        Const Twips As Integer = 15
        Dim Rtf As String = "\pard"
        If Indent IsNot Nothing Then Rtf &= "\li" & CInt(Indent) * Twips
        If Tabs Is Nothing And Table = EnumTabTable.StandardSerif Then
            Dim Tab As Integer = CInt(30 * Fontsize / 12)
            Tabs = Enumerable.Range(1, 12).Select(Function(n) n * Tab).ToArray
        End If
        If Tabs IsNot Nothing Then
            For Each Tab As Integer In Tabs : Rtf &= "\tx" & Tab * Twips : Next
        End If
        Return Rtf & " "
    End Function

End Module
