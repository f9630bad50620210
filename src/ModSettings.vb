''' <summary>
''' The program's global, font, colour and exception settings: one row (0) each, a slot per enum name,
''' kept in their own files under PathAppDataSettings.
''' </summary>
Module ModSettings

    ''' <summary>The settings files, as SettingsSave's first argument names them: the row written.</summary>
    Public Enum EnumSettingFiles
        [Global] = 0
    End Enum

    ''' <summary>The tables (rows) of the settings arrays as TextSearch names them; each array has row 0 only.</summary>
    Public Enum EnumSettingsGlobalTables
        Search = 0
    End Enum

    Public Enum EnumSettingsFontTables
        TextSearch = 0
    End Enum

    Public Enum EnumSettingsColorTables
        SearchDisplay = 0
    End Enum

#Region "SECTION GLOBAL"
    ''' <summary>The global slots by the numbers the files use; a number no file uses has no name and no type.</summary>
    Public Enum EnumSettingsGlobal
        Division = 0            ' Str: the user's division (FrmUser), read by DivisionFromString
        PeoplePlaces = 2        ' Bool: cards hilite people and places
        HtagLists = 3           ' Bool: cards tag the words that are on lists
        ScriptureTextx = 9      ' Int: the chapter the reader shows again
        Sounds = 12             ' Bool: the cards' bulb plays the neutral sound
        SoundRight = 16         ' Str: sound files
        SoundWrong = 17
        SoundNeutral = 18
        Speech = 22             ' Bool: the cards speak their answers
        SpeechVolume = 23       ' Int: 0..100
        SpeechRate = 24         ' Int: -10..10
        ShowOutOfRange = 25     ' Bool: search shows the verses outside the range too
        TextTypeFullVerse = 26  ' Bool: search shows full verses, else concordance lines
    End Enum

    Public SettingsGlobal(0, EnumSettingsGlobal.TextTypeFullVerse) As ModSettingsFile.StructSettings
    Public SettingsGlobalFile As String
#End Region

#Region "SECTION FONTS"
    Public Enum EnumSettingsFonts
        [Default] = 0
        Text = 1
        TextBold = 2
        Phrase = 3
        Wingdings3 = 4
        OutlineTextPrimary = 5
    End Enum

    Public SettingsFonts(0, EnumSettingsFonts.OutlineTextPrimary) As ModSettingsFile.StructSettings
    Public SettingsFontsFile As String
#End Region

#Region "SECTION COLORS"
    ''' <summary>Used0..Used4: a word by its keyword class (0 = not a keyword, the plain text colour).</summary>
    Public Enum EnumSettingsColors
        Used0 = 0
        Used1 = 1
        Used2 = 2
        Used3 = 3
        Used4 = 4
        TextVerse = 5           ' verse references
        CommentaryHotVerse = 10 ' the commentary's hot verse numbers
    End Enum

    Public SettingsColors(0, EnumSettingsColors.CommentaryHotVerse) As ModSettingsFile.StructSettings
    Public SettingsColorsFile As String
#End Region

#Region "SECTION EXCEPTION"
    Public Enum EnumSettingsException
        StackTrace = 0          ' Bool: an error report shows where the error happened
    End Enum

    Public SettingsException(0, EnumSettingsException.StackTrace) As ModSettingsFile.StructSettings
    Public SettingsExceptionFile As String

    ''' <summary>The exception settings' defaults and file; read first at the start, before anything can fail.</summary>
    Public Sub SettingsExceptionInit()
        SettingsExceptionFile = PathAppDataSettings & "\Exception" & ExtWithDot(EnumExt.txt)
        SettingsField(0, SettingsException, EnumSettingsException.StackTrace, EnumSettingsType.Bool, True)
    End Sub
#End Region

#Region "SECTION START"
    ''' <summary>Sets the defaults of the global, font and colour settings, then reads what was saved over them.</summary>
    Public Sub SettingsStart()
        SettingsGlobalFile = PathAppDataSettings & "\Global" & ExtWithDot(EnumExt.txt)
        SettingsFontsFile = PathAppDataSettings & "\Fonts" & ExtWithDot(EnumExt.txt)
        SettingsColorsFile = PathAppDataSettings & "\Colors" & ExtWithDot(EnumExt.txt)

        Dim Media As String = Environment.GetFolderPath(Environment.SpecialFolder.Windows) & "\Media\"
        SettingsField(0, SettingsGlobal, EnumSettingsGlobal.Division, EnumSettingsType.Str, "")
        SettingsField(0, SettingsGlobal, EnumSettingsGlobal.PeoplePlaces, EnumSettingsType.Bool, True)
        SettingsField(0, SettingsGlobal, EnumSettingsGlobal.HtagLists, EnumSettingsType.Bool, True)
        SettingsField(0, SettingsGlobal, EnumSettingsGlobal.ScriptureTextx, EnumSettingsType.Int, 0)
        SettingsField(0, SettingsGlobal, EnumSettingsGlobal.Sounds, EnumSettingsType.Bool, True)
        SettingsField(0, SettingsGlobal, EnumSettingsGlobal.SoundRight, EnumSettingsType.Str, Media & "tada.wav")
        SettingsField(0, SettingsGlobal, EnumSettingsGlobal.SoundWrong, EnumSettingsType.Str, Media & "chord.wav")
        SettingsField(0, SettingsGlobal, EnumSettingsGlobal.SoundNeutral, EnumSettingsType.Str, Media & "ding.wav")
        ' The speech device may be silent (the stand-in makes no sound), so the cards do not rely on it by default.
        SettingsField(0, SettingsGlobal, EnumSettingsGlobal.Speech, EnumSettingsType.Bool, False)
        SettingsField(0, SettingsGlobal, EnumSettingsGlobal.SpeechVolume, EnumSettingsType.Int, 100)
        SettingsField(0, SettingsGlobal, EnumSettingsGlobal.SpeechRate, EnumSettingsType.Int, 0)
        SettingsField(0, SettingsGlobal, EnumSettingsGlobal.ShowOutOfRange, EnumSettingsType.Bool, False)
        SettingsField(0, SettingsGlobal, EnumSettingsGlobal.TextTypeFullVerse, EnumSettingsType.Bool, True)

        SettingsField(0, SettingsFonts, EnumSettingsFonts.Default, EnumSettingsType.Font, New Font("Microsoft Sans Serif", 8.25))
        SettingsField(0, SettingsFonts, EnumSettingsFonts.Text, EnumSettingsType.Font, New Font("Times New Roman", 12))
        SettingsField(0, SettingsFonts, EnumSettingsFonts.TextBold, EnumSettingsType.Font, New Font("Times New Roman", 12, FontStyle.Bold))
        SettingsField(0, SettingsFonts, EnumSettingsFonts.Phrase, EnumSettingsType.Font, New Font("Arial", 12, FontStyle.Italic))
        SettingsField(0, SettingsFonts, EnumSettingsFonts.Wingdings3, EnumSettingsType.Font, New Font("Wingdings 3", 12))
        SettingsField(0, SettingsFonts, EnumSettingsFonts.OutlineTextPrimary, EnumSettingsType.Font, New Font("Times New Roman", 11))

        SettingsField(0, SettingsColors, EnumSettingsColors.Used0, EnumSettingsType.Color, Color.Black)
        SettingsField(0, SettingsColors, EnumSettingsColors.Used1, EnumSettingsType.Color, Color.Red)
        SettingsField(0, SettingsColors, EnumSettingsColors.Used2, EnumSettingsType.Color, Color.Blue)
        SettingsField(0, SettingsColors, EnumSettingsColors.Used3, EnumSettingsType.Color, Color.Green)
        SettingsField(0, SettingsColors, EnumSettingsColors.Used4, EnumSettingsType.Color, Color.DarkOrange)
        SettingsField(0, SettingsColors, EnumSettingsColors.TextVerse, EnumSettingsType.Color, Color.Navy)
        SettingsField(0, SettingsColors, EnumSettingsColors.CommentaryHotVerse, EnumSettingsType.Color, Color.Firebrick)

        SettingsRead(0, SettingsGlobalFile, SettingsGlobal)
        SettingsRead(0, SettingsFontsFile, SettingsFonts)
        SettingsRead(0, SettingsColorsFile, SettingsColors)
    End Sub
#End Region

#Region "SECTION SOUND"
    ''' <summary>
    ''' Plays the sound file File (a .wav) as PlayMode says; with no file set it beeps when Beep is set.
    ''' A machine without sound, or a missing file, plays nothing.
    ''' </summary>
    Public Sub SoundPlay(File As String, PlayMode As AudioPlayMode, Optional Beep As Boolean = False)
        If String.IsNullOrEmpty(File) Then
            If Beep Then Microsoft.VisualBasic.Beep()
            Exit Sub
        End If
        ' Mono's player, finding no sound card, spins on its thread for good: play only where there is one.
        If Environment.OSVersion.Platform = PlatformID.Unix AndAlso
           Not (IO.Directory.Exists("/dev/snd") AndAlso IO.Directory.GetFiles("/dev/snd", "pcm*p").Length > 0) Then Exit Sub
        Try
            Dim Player As New System.Media.SoundPlayer(File)
            Player.Load()
            Select Case PlayMode
                Case AudioPlayMode.WaitToComplete : Player.PlaySync()
                Case AudioPlayMode.BackgroundLoop : Player.PlayLooping()
                Case Else : Player.Play()
            End Select
        Catch Ex As Exception
            ' No sound device, or the file is missing (the default sounds are Windows' own).
        End Try
    End Sub
#End Region

End Module
