Option Strict Off
Option Explicit On

''' <summary>
''' One form runs whichever game PublicTool selects. The caller must set the Public fields before
''' the form loads, because FrmGames_Load reads them all.
''' </summary>
Friend Class FrmGames
    'Tool parameters and output
    Public PublicTool As ModMain.EnumTool  'Selected tool
    Public PublicGamesOption As ModMain.EnumGamesCrushOption   'Selected option (if Crush)
    Public PublicRange As ModSt.StructRange   'Selected range
    ''' <summary>
    ''' This is expected in ascending order. The first and last elements bound the chapter span.
    ''' </summary>
    Public PublicChapterxs() As Integer 'All chapterx's in the selected range
    Public PublicEntrys() As ModSt.StructEntry   'Selected entries
    'Tool variables
    'Randomization
    Dim RandomMin, RandomMax As Integer 'Range of Settings.TextData.Wordxs() that's currently being used
    Dim WordsTotal As Integer 'Total words being used
    Dim WordsCountUsed As Integer 'Words used so far
    Dim GamesTimerMinutes As Integer 'Time limit
    'Results
    Dim ScoreCountRight As Integer, ScoreCountWrong As Integer  'Score count
    Dim EntryCount As Integer 'Entries used so far
    Dim CurrentIx As Integer 'Current PublicEntrys index
    Dim ChapterStats As Boolean  'Keep track of the user's score on each chapter (Herein, 'chapter' comprises a range of chapters
    Dim DatetimeStart As Date  'Date/Time game was started
    Dim ChapterRight() As Integer, ChapterWrong() As Integer  'Score on each chapter
    Dim EntryWrong() As Boolean, EntryUsed() As Boolean  'Entries used and/or answered incorrectly

    ' Game Cards
    Dim PanGame As System.Windows.Forms.Panel 'So we can refer to PanGame when we don't know which one it is

    '********************************************************************************
    '*Module:        FrmGames
    '*Description:   Code for the Games form
    '********************************************************************************
    Const CrushButtonMax As Integer = 4
    ''' <summary>
    ''' Shaft indexes 0 to 4 match the digits in the LabCrush and ButCrush control names.
    ''' </summary>
    Const CrushShaftMax As Integer = 5 'Existing active shafts
    Const CrushShaftButtons As Integer = CrushButtonMax 'Buttons (which are also word options), one for each shaft
    Const CrushShaftInterval As Integer = 5 'Movement interval
    Const CrushShaftSizeMin As Integer = 1 'Which is on the bottom
    ''' <summary>
    ''' With the rod's top at 10, a height of 268 puts the head at 278, near the bottom of the 287
    ''' px shaft.
    ''' </summary>
    Const CrushShaftSizeMax As Integer = 268 'Which is at the top (same as label height on form)
    Private CrushShaftInt(CrushShaftMax - 1) As Integer
    Private CrushShaftChapterx(CrushShaftMax - 1) As Integer
    Private CrushShaftBeg(CrushShaftMax - 1) As Long
    Private CrushShaftEnd(CrushShaftMax - 1) As Long
    Private CrushShaftOrder(CrushShaftMax - 1) As Long
    Private CrushShaftActive(CrushShaftMax - 1) As Boolean

    Private Sub FrmGames_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ''--------------------------------------------------------------------------------
        '' Called when the form is loaded
        ''--------------------------------------------------------------------------------
        Dim crange As String
        Dim byline As Boolean, km As Boolean
        Dim refxlow As Integer, refxhigh As Integer

        'Form control
        crange = ModSt.RangeDescrip(PublicRange, ModSt.EnumRefStyle.Mini, False, False)
        ' The non-breaking space is not matched by the next Replace, so "chapter" keeps its space
        ' while every ordinary space is removed. Swapping these two lines would glue "chapter" to
        ' the number.
        crange = crange.Replace(" chapter", ChrW(160) & "chapter") 'Keep "chapter" with the number
        crange = crange.Replace(" ", "") 'and with the Range
        LabChapterRange.Text = crange
        ' GamesTimerMinutes holds seconds, not minutes. A setting of 3 gives 180, and both ProGame
        ' and the clock in TimerGame_Tick count in seconds.
        GamesTimerMinutes = ModMain.SettingsLocal(0, ModMain.EnumSettingsLocal.GamesTimerMinutes).Int * 60   'Get the minutes start/end in seconds
        ' Development mode shortens every game to 30 seconds.
        If ModCommon.DevelopmentMode Then GamesTimerMinutes = 30
        ProGame.Maximum = GamesTimerMinutes
        LabChapterRange.Visible = True

        ChapterStats = True  'Default for all tools
        Select Case PublicTool
            Case ModMain.EnumTool.GamesCatchem, ModMain.EnumTool.GamesChapterid, ModMain.EnumTool.GamesCrush, ModMain.EnumTool.GamesBounce
                ' Crush with the VerseBeginning option and Bounce keep no per-chapter score. Their
                ' results list missed entries by reference only.
                km = (PublicTool = ModMain.EnumTool.GamesCrush And PublicGamesOption = ModMain.EnumGamesCrushOption.VerseBeginning)
                byline = (PublicTool = ModMain.EnumTool.GamesBounce)
                If km OrElse byline Then ChapterStats = False
                'Reset Score
                'Reset entries and results variables
                ReDim EntryWrong(PublicEntrys.GetUpperBound(0))
                ReDim EntryUsed(PublicEntrys.GetUpperBound(0))
                If ChapterStats Then
                    ' The first and last elements of PublicChapterxs are taken as the lowest and
                    ' highest chapter, so the array is expected in ascending order. ResultsPop
                    ' walks the same span.
                    refxlow = ModSt.TextData.Chapters(PublicChapterxs(0)).RefxLow
                    refxhigh = ModSt.TextData.Chapters(PublicChapterxs(PublicChapterxs.GetUpperBound(0))).RefxHigh
                    ' RandomMin and RandomMax become PublicEntrys indexes, not word indexes. They
                    ' bound which entries Catchem and Crush draw.
                    WordsFirstlast(refxlow, refxhigh, RandomMin, RandomMax)
                    ' WordsTotal is set only here, so it stays 0 whenever ChapterStats is False.
                    WordsTotal = RandomMax - RandomMin + 1
                    ' These are sized over all chapters because they are indexed by chapterx, not
                    ' by position in PublicChapterxs.
                    ReDim ChapterRight(ModSt.TextData.Chapters.GetUpperBound(0))
                    ReDim ChapterWrong(ModSt.TextData.Chapters.GetUpperBound(0))
                Else
                    RandomMin = 0
                    RandomMax = PublicEntrys.GetUpperBound(0)
                End If
        End Select

        Select Case PublicTool
            Case ModMain.EnumTool.GamesKeywordtest
                PanGame = PanKeywordTest
                ReDim KeywordtestRefx(ModSt.TextData.Verses.GetUpperBound(0))
                KeywordtestProcess()
            Case ModMain.EnumTool.GamesChapterid
                PanGame = PanChapterId
                'Reset the entries
                ButChapteridNext_Click(Nothing, Nothing)
            Case ModMain.EnumTool.GamesCatchem
                PanGame = PanCatchem
                'Set speed intervals 
                TmrStart.Interval = 1000
                ' Speed settings 0 to 4 map to 600, 400, 200, 100 and 50 ms per move. Any other
                ' value leaves Interval unchanged.
                Select Case ModMain.SettingsLocal(0, ModMain.EnumSettingsLocal.GamesSpeed).Int
                    Case 0
                        TmrMove.Interval = 600
                    Case 1
                        TmrMove.Interval = 400
                    Case 2
                        TmrMove.Interval = 200
                    Case 3
                        TmrMove.Interval = 100
                    Case 4
                        TmrMove.Interval = 50
                End Select
            Case ModMain.EnumTool.GamesCrush
                PanGame = PanCrush
                'Set speed intervals 
                TmrStart.Interval = 250
                Select Case ModMain.SettingsLocal(0, ModMain.EnumSettingsLocal.GamesSpeed).Int
                    Case 0
                        TmrMove.Interval = 600
                    Case 1
                        TmrMove.Interval = 400
                    Case 2
                        TmrMove.Interval = 200
                    Case 3
                        TmrMove.Interval = 100
                    Case 4
                        TmrMove.Interval = 50
                End Select
            Case ModMain.EnumTool.GamesBounce
                PanGame = PanBounce
                ' This fills the client area below the panel's top so the ball area matches the
                ' window.
                PanBounce.Width = ClientSize.Width
                PanBounce.Height = ClientSize.Height - PanBounce.Top
                Dim fmCrush As New System.Drawing.Font("Arial", 14, FontStyle.Bold)
                ' Ten labels match BounceBalls. BounceMove and BounceEntryInitParse also assume
                ' indexes 0 to 9.
                For i As Integer = 0 To BounceBalls - 1
                    Dim lab As New System.Windows.Forms.Label
                    With lab
                        'Reset to zero and off
                        .BackColor = System.Drawing.Color.Transparent
                        .Location = New Point(0, 0)

                        Dim colors() As Color = {Color.DarkRed, Color.DarkBlue, Color.DarkGreen, Color.DarkCyan, _
                                                    Color.DarkGoldenrod, Color.DarkGray, Color.DarkKhaki, Color.DarkOrange}
                        .BackColor = colors(ModCommon.RandomGet(0, colors.Length - 1))
                        .TextAlign = System.Drawing.ContentAlignment.MiddleCenter
                        .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
                        .ForeColor = System.Drawing.Color.White
                        .Font = fmCrush
                        ' AutoSize is turned on only to read a natural width, then turned off so
                        ' later Width changes and the fixed 40 px height stick.
                        .AutoSize = True
                        Dim wid As Integer = .Width
                        .AutoSize = False
                        .Width = wid
                        .Height = 40
                        ' The tag is the ball index that BounceBallClick reads back.
                        .Tag = i.ToString
                    End With
                    AddHandler lab.Click, AddressOf BounceBallClick
                    BounceBall(i) = lab
                    PanBounceBalls.Controls.Add(lab)
                Next i
                ' This must run after the labels exist, because it assigns words to BounceBall
                ' entries and positions them.
                BounceEntryInit()
                TmrMove.Interval = 20
        End Select

        'Show the panel
        PanGame.Visible = True
        UpdateScore()

        'Everything is initialized, go
        DatetimeStart = Date.Now
        TimerGame.Start()
        ' The keyword test and ChapterId have no moving parts and run on TimerGame alone.
        Select Case PublicTool
            Case ModMain.EnumTool.GamesCatchem, ModMain.EnumTool.GamesCrush
                TmrStart.Start()
                TmrMove.Start()
            Case ModMain.EnumTool.GamesBounce
                TmrMove.Start()
        End Select

    End Sub

    Private Sub TmrStart_Tick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles TmrStart.Tick
        ' Static, so the count survives between ticks of this form. It doubles as the Catchem slot
        ' index 0 to 9.
        Static cy As Integer 'Counter (number of times run so far; also used as target number)
        Select Case PublicTool
            Case ModMain.EnumTool.GamesCatchem
                CatchemNew(cy)
                cy += 1
                If cy = CatchemTargetMax Then TmrStart.Stop() 'All targets have been created, stop
            Case ModMain.EnumTool.GamesCrush
                Static used(CrushShaftMax - 1) As Boolean
                Dim CrushSx As Integer = ModCommon.RandomGetUsed(0, CrushShaftMax - 1, used, -1)
                CrushNew(CrushSx)
                ' CrushShaftInt is still 0 here, so CrushAssignShaft takes its lowering branch and
                ' the rod starts moving down from its full designer height of 268.
                CrushAssignShaft(CrushSx)
                ' CrushMove ignores a shaft until this flag is set, so words and buttons are
                ' filled before it moves.
                CrushShaftActive(CrushSx) = True
                cy += 1
                ' After five ticks every shaft is running and the start timer is no longer needed.
                If cy > CrushShaftMax - 1 Then TmrStart.Stop() 'All shafts are active, stop
        End Select
    End Sub

    Private Sub TmrMove_Tick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles TmrMove.Tick
        ''--------------------------------------------------------------------------------
        '' Called when the timer interval has elapsed
        ''--------------------------------------------------------------------------------
        Select Case PublicTool
            Case ModMain.EnumTool.GamesCatchem
                CatchemMove()
            Case ModMain.EnumTool.GamesCrush
                CrushMove()
            Case ModMain.EnumTool.GamesBounce
                BounceMove()
        End Select
    End Sub

    Private Sub TimerGame_Tick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles TimerGame.Tick
        ''--------------------------------------------------------------------------------
        '' Called every second to update the game clock
        ''--------------------------------------------------------------------------------
        Dim tcur As Long
        tcur = DateDiff(DateInterval.Second, DatetimeStart, Date.Now)
        ' Clamping keeps ProGame.Value from passing ProGame.Maximum and ensures the zero check
        ' below is reached even if a tick arrives late.
        If tcur > GamesTimerMinutes Then tcur = GamesTimerMinutes
        Dim remain, remMin, remSec As Integer
        ' Example: a 180 s limit with 47 s elapsed leaves 133 s, shown as 2:13.
        remain = Int(GamesTimerMinutes - tcur)
        remMin = Int(remain / 60)
        remSec = Int(remain - remMin * 60)
        ProGame.Value = tcur
        LabGame.Text = remMin.ToString() & ":" & remSec.ToString("00") 'get the seconds to display as "00" not "0"
        ' This is true only once tcur has reached the limit. Stopping TimerGame here keeps the end
        ' sequence from running twice.
        If remMin = 0 And remSec = 0 Then
            ' Input and movement stop before the modal message box, so nothing scores or moves
            ' while it is open.
            PanGame.Enabled = False
            TimerGame.Stop()
            TmrMove.Stop()
            UpdateScore()

            MessageBox.Show("Time's Up.", ModCommon.ProgTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Select Case PublicTool
                Case ModMain.EnumTool.GamesKeywordtest
                    ' The keyword test has no results screen and closes directly.
                    Me.Close()
                Case Else
                    PanGame.Visible = False
                    PanResults.Visible = True
                    Select Case PublicTool
                        Case ModMain.EnumTool.GamesChapterid, ModMain.EnumTool.GamesCatchem, ModMain.EnumTool.GamesCrush, ModMain.EnumTool.GamesBounce
                            GbxResultsMissed.Visible = True
                    End Select

                    ResultsPop()
            End Select
        End If
    End Sub

    '******************************** For Tool KeywordTest ********************************
    '--------------------------------------------------------------------------------
    'Variables for Keyword Test
    Dim KeywordtestTotal As Integer  'How many KeywordtestRefx\ are available for entry
    Dim KeywordtestCount As Integer  'How many KeywordtestRefx used so far
    Dim KeywordtestRefx() As Boolean
    Dim KeywordtestHiliteMode As ModSt.StructHiliteMode
    Dim KeywordtestHilite() As ModSt.StructHilite
    Dim KeywordtesthiliteMax As Integer
    Dim KeywordtestHtag() As ModSt.StructHtag
    '--------------------------------------------------------------------------------
    Private Sub PicKeywordtestText_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles PicKeywordtestText.MouseDown
        ''--------------------------------------------------------------------------------
        '' Called when a keyword is clicked
        ''--------------------------------------------------------------------------------
        Dim indexes() As Integer
        Dim parse() As ModCommon.StructParse, h As String


        'When the game is first starting, size is zero because it hasn't been enabled yet
        If Val(LabKeywordTestIdentify.Text) = 0 Then Exit Sub

        'Get an htag, parse (if necessary) and compare text to click
        indexes = ModSt.HtagGraXy(KeywordtestHtag, 5, eventArgs.X, eventArgs.Y)

        ' An htag with empty Text is either a gap or a keyword already scored (cleared below).
        ' Both get the neutral sound and no score change.
        If indexes IsNot Nothing AndAlso KeywordtestHtag(indexes(0)).Text <> "" Then
            ' Parsed words start at index 1, as in KeywordtestProcess, so parse(1) is the clicked
            ' word.
            parse = ModSt.ParseText(KeywordtestHtag(indexes(0)).Text, True, 0, True, "")
            'Hilite correct/incorrect
            ReDim Preserve KeywordtestHilite(KeywordtesthiliteMax)
            With KeywordtestHilite(KeywordtesthiliteMax)
                .Location.Refx = KeywordtestHiliteMode.Refxs(0)
                .Location.Wpos = KeywordtestHtag(indexes(0)).Location.Wpos
                .Location.Wlen = 1
                ' This keyword test must stay identical to the one in KeywordtestProcess that sets
                ' KeywordtestTotal. Otherwise KeywordtestCount may never reach the total and the
                ' verse will not advance.
                If ModSt.TextData.Wordxs(parse(1).WordxKey).Keyword > 0 And ModSt.TextData.Wordxs(parse(1).WordxKey).Keyword <= ModSt.KeywordOccursHiliteLimit Then
                    .Style = ModRtz.EnumHiliteStyle.KeywordsRoundInverse 'White words with Black circles
                    ModSettings.SoundPlay(ModSettings.SettingsGlobal(0, ModSettings.EnumSettingsGlobal.SoundRight).Str, AudioPlayMode.Background, False) 'Correct
                    ScoreCountRight += 1
                    KeywordtestCount += 1
                    LabKeywordTestIdentify.Text = (KeywordtestTotal - KeywordtestCount).ToString
                Else
                    .Style = ModRtz.EnumHiliteStyle.ShadeGrayWithBlackSquare 'Gray square (no words)
                    ModSettings.SoundPlay(ModSettings.SettingsGlobal(0, ModSettings.EnumSettingsGlobal.SoundWrong).Str, AudioPlayMode.Background, False) 'Incorrect
                    ScoreCountWrong += 1
                End If
            End With
            KeywordtesthiliteMax += 1
            ModSt.HiliteSort(KeywordtestHilite) 'Sort in case repeated usage of coordinates
            ' An empty htag array is passed so the htags from KeywordtestProcess, with their
            ' cleared Text, stay in use for hit tests.
            Dim blank(-1) As ModSt.StructHtag
            h = ModSt.HiliteVerse(KeywordtestHiliteMode, KeywordtestHilite, True, blank, 1, ModSettings.SettingsFonts(0, ModSettings.EnumSettingsFonts.Text).Font.Size, False)
            ModSt.HilitePic(PanKeywordTestText, PicKeywordtestText, h, "", False)

            'Highlight all keywrds and invert-hilite new keyword
            UpdateScore()
            ' This is cleared after the redraw, so a second click on the same word lands in the
            ' neutral branch.
            KeywordtestHtag(indexes(0)).Text = String.Empty 'Keyword can only be used once
        Else
            ModSettings.SoundPlay(ModSettings.SettingsGlobal(0, ModSettings.EnumSettingsGlobal.SoundNeutral).Str, AudioPlayMode.Background, False) '(Holes between verses)
        End If

        ' Only a correct click changes KeywordtestCount, so a miss cannot move on to the next
        ' verse.
        If KeywordtestCount = KeywordtestTotal Then
            'All KeywordtestRefx for this TextData.Verses[] has been selected; move to another verse
            Refresh()
            ModCommon.Wait(0.5, False)
            KeywordtestProcess()
        End If
    End Sub

    '******************************** For Tool ChapterId ********************************
    '--------------------------------------------------------------------------------
    Private ChapteridRefx As Integer
    '--------------------------------------------------------------------------------
    Private Sub ButChapteridNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ''--------------------------------------------------------------------------------
        '' Called when the NextEntry button is clicked in ChapterId
        ''--------------------------------------------------------------------------------
        ChapteridPop()
        LabChapteridVerse.Text = String.Empty
        'Choose the verse
        CurrentIx = ModCommon.RandomGet(0, PublicEntrys.GetUpperBound(0))
        ChapteridRefx = PublicEntrys(CurrentIx).Locations(0).Refx
        'Print out the current verse
        Dim mode As New ModSt.StructHiliteMode
        mode.Refxs = ModSt.RefxsInit(ChapteridRefx, 0)
        Dim h As String = ModSt.HiliteVerse(mode, Nothing, False, Nothing, 1, ModSettings.SettingsFonts(0, ModSettings.EnumSettingsFonts.Text).Font.Size, False)
        ModSt.HilitePic(PictureBoxHiliteChapterid.PanText, PictureBoxHiliteChapterid.PicText, h, "", False)
        LstChapterid.Visible = True
    End Sub
    Private Sub LstChapterid_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LstChapterid.Click
        ''--------------------------------------------------------------------------------
        '' Called when the a chapter name is clicked in the ListBox
        '' Cannot use SelectedValueChanged event because the list is supposed to keep highlighting the wrong entries while maintaining focus
        ''--------------------------------------------------------------------------------
        Dim cx As Integer
        Dim chapterx As Integer
        If LstChapterid.SelectedIndex >= 0 Then
            'Make sure List item selected; this happens for odd reason when cliking on another window
            'ListBox is blank, an item was possibly selected, occurred after clicking on the Selection; ignore
            If LstChapterid.Items(LstChapterid.SelectedIndex) <> "" Then
                ' This maps the Mini name back to a chapterx for comparison with the verse's
                ' chapter.
                cx = ModSt.ChapterChapterx(LstChapterid.SelectedItem.ToString)
                chapterx = ModSt.TextData.Verses(ChapteridRefx).ChapterKey
                'Check to see if all entries are used for this verse
                Dim AllFilled As Boolean
                AllFilled = True
                For Each item As String In LstChapterid.Items
                    'If a single entry is blank, all blanks have not been used up yet
                    If item = "" Then AllFilled = False : Exit For
                Next item

                If (cx = chapterx) Then 'Correct
                    LstChapterid.Visible = False
                    'Only count when the last item in the list has been selected
                    If AllFilled Then ChapterRight(chapterx) += 1
                    ModSettings.SoundPlay(ModSettings.SettingsGlobal(0, ModSettings.EnumSettingsGlobal.SoundRight).Str, AudioPlayMode.Background, False) 'Correct
                    ' The full reference is shown and refreshed before the pause, so the user sees
                    ' it before the next verse replaces it.
                    LabChapteridVerse.Text = ModSt.RefxFormat(ChapteridRefx, 0, ModSt.EnumRefStyle.Full) 'Give the user a moment to see the verse
                    LabChapteridVerse.Refresh()
                    ScoreCountRight += 1
                    ModCommon.Wait(0.5, False)
                    ' Starting the next verse repopulates the list, which restores the blanked
                    ' items.
                    ButChapteridNext_Click(Nothing, Nothing)    'Select the next entry
                Else 'Incorrect
                    If AllFilled Then
                        ChapterWrong(chapterx) += 1
                        EntryWrong(CurrentIx) = True
                    End If
                    ModSettings.SoundPlay(ModSettings.SettingsGlobal(0, ModSettings.EnumSettingsGlobal.SoundWrong).Str, AudioPlayMode.Background, False) 'Incorrect
                    ' Blanking the item blocks another pick of it and makes AllFilled False for
                    ' the rest of this verse.
                    LstChapterid.Items(LstChapterid.SelectedIndex) = String.Empty 'Don't allow another attempt
                    ScoreCountWrong += 1
                End If
                UpdateScore()
            Else    'No match, try again
                ModSettings.SoundPlay(ModSettings.SettingsGlobal(0, ModSettings.EnumSettingsGlobal.SoundNeutral).Str, AudioPlayMode.Background, False) '(Holes between verses)
            End If
        End If
    End Sub

    '******************************** For Tool Catchem ********************************
    '--------------------------------------------------------------------------------
    Const CatchemTargetMax As Integer = 10  'Total number of targets
    Const CatchemTargetCols As Integer = 5  'Cols of words
    Const CatchemTargetGap As Integer = 125  'Gap between words
    'Everything Catchem related
    Private CatchemTarget(CatchemTargetMax - 1) As ModMain.StructGamesCatchem
    '--------------------------------------------------------------------------------
    Private Sub CatchemMove()
        ''--------------------------------------------------------------------------------
        '' Called from TmrMove \ Tick to move the targets down
        ''--------------------------------------------------------------------------------
        Dim lab As Control, i As Integer
        For Each lab In PanCatchem.Controls 'Only targets are created and destroyed
            ' Every control in PanCatchem needs a name of at least 16 characters, or Substring
            ' throws. The two bar labels meet this.
            If lab.Name.Substring(0, 16) = "LabCatchemTarget" Then
                i = CInt(Val(lab.Tag))
                ' Targets with Occurs 0 are skipped and do not fall.
                If CatchemTarget(i).Occurs > 0 Then
                    ' Targets move 3 px per tick. From the top bar to the bottom bar is roughly
                    ' 380 px, about 125 ticks, so about 75 s at 600 ms and about 6 s at 50 ms.
                    lab.Top = lab.Top + 3 'Move down the screen
                    If lab.Top + lab.Height > LabCatchemBarBottom.Top Then
                        'Miss target
                        If CatchemTarget(i).Occurs = 1 Then
                            ScoreCountWrong += 1
                            UpdateScore()
                            EntryWrong(CatchemTarget(i).Entryx) = True
                            ChapterWrong(CatchemTarget(i).Chapterx) += 1
                        End If
                        ' The slot is reused at once, so CatchemTargetMax targets stay in play.
                        lab.Dispose() 'Destroy
                        lab.Font.Dispose()
                        CatchemNew(i) 'Replace
                    End If
                End If
            End If
        Next lab
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub CatchemNew(ByVal Targetx As Integer)
        ''--------------------------------------------------------------------------------
        '' Called to create a new target
        ''--------------------------------------------------------------------------------
        Static TargetCol As Integer 'Current column index (for the target's Left)
        Dim wordx As Integer
        Dim tx As Integer
        ' Word index 0 is never drawn.
        wordx = ModCommon.RandomGet(1, ModSt.TextData.Wordxs.GetUpperBound(0))
        With CatchemTarget(Targetx)
            ' Only Keyword value 1 takes the keyword branch. The Occurs stored there is then 1,
            ' which CatchemMove and the click handler read as a keyword.
            Select Case ModSt.TextData.Wordxs(wordx).Keyword
                Case 1  'Keyword
                    tx = ModCommon.RandomGet(RandomMin, RandomMax)
                    ' The target is a keyword entry of the range, with its own location and
                    ' chapter, which ResultsPop later lists for it.
                    wordx = PublicEntrys(tx).WordxKey
                    .Occurs = ModSt.TextData.Wordxs(wordx).Keyword
                    .Refx = PublicEntrys(tx).Locations(0).Refx
                    .Wpos = PublicEntrys(tx).Locations(0).Wpos
                    .Word = ModSt.TextData.Wordxs(PublicEntrys(tx).WordxKey).Word.Trim
                    .Entryx = tx
                    .Chapterx = ModSt.TextData.Verses(PublicEntrys(tx).Locations(0).Refx).ChapterKey
                Case Else
                    'Not keyword
                    .Occurs = ModSt.TextData.Wordxs(wordx).Occurs
                    .Word = ModSt.TextData.Wordxs(wordx).Word.Trim
            End Select
        End With
        Dim lab As New Label
        With lab
            ' CatchemMove matches this prefix, and the tag carries the slot index.
            .Name = "LabCatchemTarget" & Targetx.ToString
            .Text = CatchemTarget(Targetx).Word
            ' The target starts just below the top bar.
            .Top = LabCatchemBarTop.Height
            .Left = 5 + TargetCol * CatchemTargetGap 'Line up with the first available sub on the above line
            .Font = New Font(lab.Font.Name, 12, FontStyle.Bold)
            .ForeColor = Color.Black
            .AutoSize = True
            .Tag = Targetx.ToString
        End With
        PanCatchem.Controls.Add(lab)
        AddHandler lab.Click, AddressOf LabCatchemTarget_Click
        'Set up for next time
        TargetCol += 1
        If TargetCol = CatchemTargetCols Then TargetCol = 0

    End Sub
    '--------------------------------------------------------------------------------
    Private Sub LabCatchemTarget_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ''--------------------------------------------------------------------------------
        '' Called when a target Label is clicked
        ''--------------------------------------------------------------------------------
        Dim tx As Integer
        tx = CInt(Val(eventSender.tag))
        ' A target turns red after one wrong click, and red targets are ignored, so each target
        ' can cost at most one point.
        If CType(eventSender.forecolor, Color) = Color.Black Then
            If CatchemTarget(tx).Occurs = 1 Then
                'Correct
                ModSettings.SoundPlay(ModSettings.SettingsGlobal(0, ModSettings.EnumSettingsGlobal.SoundRight).Str, AudioPlayMode.Background, False) 'Correct
                ScoreCountRight += 1
                ChapterRight(CatchemTarget(tx).Chapterx) += 2 'We must balance for the number of wrongs
                eventSender.Dispose()
                eventSender.Font.Dispose()
                CatchemNew(tx)
            Else
                ModSettings.SoundPlay(ModSettings.SettingsGlobal(0, ModSettings.EnumSettingsGlobal.SoundWrong).Str, AudioPlayMode.Background, False) 'Incorrect
                eventSender.forecolor = Color.Red
                ScoreCountWrong += 1
            End If
            UpdateScore()
        Else
            ModSettings.SoundPlay(ModSettings.SettingsGlobal(0, ModSettings.EnumSettingsGlobal.SoundNeutral).Str, AudioPlayMode.Background, False) '(Holes between verses)
        End If
    End Sub

    '******************************** For Tool Crush ********************************
    Private Sub ButCrush_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _
             ButCrush4_3.Click, ButCrush4_2.Click, ButCrush4_1.Click, ButCrush4_0.Click, _
             ButCrush3_3.Click, ButCrush3_2.Click, ButCrush3_1.Click, ButCrush3_0.Click, _
             ButCrush2_3.Click, ButCrush2_2.Click, ButCrush2_1.Click, ButCrush2_0.Click, _
             ButCrush1_3.Click, ButCrush1_2.Click, ButCrush1_1.Click, ButCrush1_0.Click, _
             ButCrush0_3.Click, ButCrush0_2.Click, ButCrush0_1.Click, ButCrush0_0.Click
        ''--------------------------------------------------------------------------------
        '' Called when Select button is clicked
        ''--------------------------------------------------------------------------------
        Dim Sx As Integer, b As Integer
        Dim cx As Integer
        ' The shaft digit is the ninth character of the name, so "ButCrush3_1" gives 3. This
        ' limits shafts to indexes 0 to 9.
        Sx = CInt(Val(eventSender.name.Substring(8, 1)))
        ' This is read before CrushNew, which overwrites CrushShaftChapterx in the wrong-answer
        ' branch.
        cx = CrushShaftChapterx(Sx)
        ' Order 0 removes this shaft from the oldest-word shading in CrushMove until CrushNew
        ' stamps it again.
        CrushShaftOrder(Sx) = 0
        Dim rod, head, word As Label
        Dim but(CrushButtonMax - 1) As Button
        rod = CType(PanCrush.Controls("LabCrushRod" & Sx.ToString), Label) 'Rod
        head = CType(PanCrush.Controls("LabCrushHead" & Sx.ToString), Label) 'Head
        word = CType(PanCrush.Controls("LabCrushWord" & Sx.ToString), Label) 'Word
        If eventSender.Tag = "-1" Then
            ModSettings.SoundPlay(ModSettings.SettingsGlobal(0, ModSettings.EnumSettingsGlobal.SoundRight).Str, AudioPlayMode.Background, False) 'Correct
            ScoreCountRight += 1
            WordsCountUsed += 1
            If ChapterStats Then ChapterRight(cx) += 1
            word.Text = String.Empty
            ' The rod drops to the bottom and rises empty. When it reaches the top, CrushMove
            ' finds no word, charges nothing and calls CrushNew. At 5 px per tick that wait is
            ' about 54 ticks.
            rod.Height = CrushShaftSizeMin
            CrushShaftBeg(Sx) = CrushShaftSizeMin
            CrushShaftEnd(Sx) = CrushShaftSizeMax
            CrushShaftInt(Sx) = CrushShaftInterval
            head.Tag = String.Empty
            For b = 0 To CrushButtonMax - 1
                but(b) = CType(PanCrush.Controls("ButCrush" & Sx.ToString & "_" & b.ToString), Button)
                but(b).Text = String.Empty
                but(b).Enabled = False
            Next b
        Else
            ModSettings.SoundPlay(ModSettings.SettingsGlobal(0, ModSettings.EnumSettingsGlobal.SoundWrong).Str, AudioPlayMode.Background, False) 'Incorrect
            ScoreCountWrong += 1
            EntryWrong(CInt(Val(word.Tag))) = True
            If ChapterStats Then ChapterWrong(cx) += 1
            ' A wrong pick sends the rod straight to the top and lowers it again with a fresh
            ' word, so the shaft is never left idle.
            rod.Height = CrushShaftSizeMax
            ' This is cleared before CrushNew, so the same entry may be drawn again at once.
            EntryUsed(CInt(Val(word.Tag))) = False 'Word is re-added to the list
            CrushShaftBeg(Sx) = CrushShaftSizeMax
            CrushShaftEnd(Sx) = CrushShaftSizeMin
            CrushShaftInt(Sx) = -CrushShaftInterval
            CrushNew(Sx)
        End If
        UpdateScore()
        ' This keeps the head on the rod's lower end after either reset.
        head.Top = rod.Top + rod.Height
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub CrushNew(ByVal Sx As Integer)
        ''--------------------------------------------------------------------------------
        '' Called to reset or create a shaft
        ''--------------------------------------------------------------------------------
        Static ShaftOrder As Long 'For CrushShaftOrder(), so that we can keep track of when new shafts are visible
        Dim head, word As Label
        Dim but As Button
        Dim tx As Integer = 0
        Dim cx As Integer

        ' The other four shafts may hold words of the rest. Example: WordsTotal 20 with 16 right
        ' answers leaves 4, fewer than the five shafts, so the pool restarts. WordsTotal is 0
        ' whenever ChapterStats is False, so in that case this runs on every call.
        If WordsTotal - WordsCountUsed < CrushShaftMax Then
            'All words are used up; start over again
            WordsCountUsed = 0
            ReDim EntryUsed(PublicEntrys.GetUpperBound(0))
        End If

        ' At least one entry between RandomMin and RandomMax must be unused, or this loop does not
        ' end.
        Do
            tx = ModCommon.RandomGet(RandomMin, RandomMax)
        Loop Until Not EntryUsed(tx)  'Make sure word hasn't been used yet
        EntryUsed(tx) = True
        word = CType(PanCrush.Controls("LabCrushWord" & Sx.ToString), Label)
        word.Text = PublicEntrys(tx).Text
        word.Tag = tx.ToString
        head = CType(PanCrush.Controls("LabCrushHead" & Sx.ToString), Label)
        head.Tag = PublicEntrys(tx).Text
        cx = ModSt.TextData.Verses(PublicEntrys(tx).Locations(0).Refx).ChapterKey 'Chapter for this entry

        'Get the transaction: Entry & correct answer
        Dim correct As String = String.Empty
        Dim chooseWords(CrushButtonMax - 1) As String
        Select Case PublicGamesOption
            Case ModMain.EnumGamesCrushOption.VerseBeginning 'First words of verse
                '       The correct answer
                chooseWords(0) = VerseFirstWordsGet(PublicEntrys(tx).Locations(0).Refx)
                correct = chooseWords(0)
                '       Choose random answers
                Dim ResultsUsed(PublicEntrys.GetUpperBound(0)) As Boolean
                Dim ty As Integer
                ResultsUsed(tx) = True 'Don't let repeats
                For cy As Integer = 1 To (CrushButtonMax - 1)
                    ty = ModCommon.RandomGetUsed(0, PublicEntrys.GetUpperBound(0), ResultsUsed, -1)
                    chooseWords(cy) = VerseFirstWordsGet(PublicEntrys(ty).Locations(0).Refx)
                Next cy
                'Sort the items
                Array.Sort(chooseWords)
            Case ModMain.EnumGamesCrushOption.OnceUsedChapterId, ModMain.EnumGamesCrushOption.VerseChapterId
                '       The correct answer
                If PublicGamesOption = ModMain.EnumGamesCrushOption.VerseChapterId Then word.Text = VerseFirstWordsGet(PublicEntrys(tx).Locations(0).Refx)
                Dim ChapterxAnswers(CrushButtonMax - 1) As Integer
                ' Marking the correct chapter keeps it out of the three distractors below.
                Dim ChapterxsUsed(PublicChapterxs.GetUpperBound(0)) As Boolean
                ChapterxAnswers(0) = ModSt.TextData.Verses(PublicEntrys(tx).Locations(0).Refx).ChapterKey
                'Check to see if the answer is out of the chapter range stored in the KeywordOccur database
                For cy As Integer = 0 To PublicChapterxs.GetUpperBound(0)
                    If ChapterxAnswers(0) = PublicChapterxs(cy) Then ChapterxsUsed(cy) = True
                Next cy
                correct = ModSt.TextData.Chapters(ChapterxAnswers(0)).Mini 'Get the 'Mini' chapter name for text
                '       Choose random answers
                For cy As Integer = 1 To (CrushButtonMax - 1)
                    Dim ty As Integer
                    ' Three distinct distractors are drawn, so PublicChapterxs needs at least
                    ' three chapters besides the correct one.
                    ty = ModCommon.RandomGetUsed(0, PublicChapterxs.GetUpperBound(0), ChapterxsUsed, -1)
                    ChapterxAnswers(cy) = PublicChapterxs(ty)
                    ChapterxsUsed(ty) = True
                Next cy
                'Sort the items
                Array.Sort(ChapterxAnswers)
                'Convert to actual names
                For cy As Integer = 0 To (CrushButtonMax - 1)
                    chooseWords(cy) = ModSt.TextData.Chapters(ChapterxAnswers(cy)).Mini
                Next cy
        End Select
        For i As Integer = 0 To (CrushButtonMax - 1)
            'The important thing here is to populate but.Text and but.Tag, which will be checked with the Click.eventSender
            but = CType(PanCrush.Controls("ButCrush" & Sx.ToString & "_" & i.ToString), Button)
            but.Text = chooseWords(i)
            ' Matching is by text, so any distractor whose text equals the answer is also tagged
            ' correct.
            If chooseWords(i) = correct Then
                but.Tag = "-1"
            Else
                but.Tag = String.Empty  'Reset to the default value
            End If
            but.Enabled = True
        Next i
        'Set up for next time
        ShaftOrder += 1
        ' CrushMove shades the shaft with the smallest nonzero stamp, which is the word waiting
        ' longest.
        CrushShaftOrder(Sx) = ShaftOrder
        CrushShaftChapterx(Sx) = cx

    End Sub
    '--------------------------------------------------------------------------------
    Private Sub CrushAssignShaft(ByVal Index As Integer)
        ''--------------------------------------------------------------------------------
        '' Called to switch a shaft between rising and lowering
        ''--------------------------------------------------------------------------------
        If CrushShaftInt(Index) < 0 Then
            CrushShaftBeg(Index) = CrushShaftSizeMin
            CrushShaftEnd(Index) = CrushShaftSizeMax
            CrushShaftInt(Index) = CrushShaftInterval
        Else
            CrushShaftBeg(Index) = CrushShaftSizeMax
            CrushShaftEnd(Index) = CrushShaftSizeMin
            CrushShaftInt(Index) = -CrushShaftInterval
        End If
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub CrushMove()
        ''--------------------------------------------------------------------------------
        '' Called from TmrMove \ Tick to move Labels
        ''--------------------------------------------------------------------------------
        Dim Bx As Integer, b As Long, bMin As Integer
        ' -1 means no stamp has been found yet. If every shaft has order 0, bMin stays -1 and no
        ' word is shaded.
        bMin = -1 : b = -1 '-1 would cause an error when set to CrushShaftOrder
        For Bx = 0 To CrushShaftMax - 1
            'Set the value of b to the minimum value in CrushShaftOrder
            If CrushShaftOrder(Bx) > 0 Then
                If (b = -1) Or (CrushShaftOrder(Bx) < b) Then
                    b = CrushShaftOrder(Bx) 'The lowest value in CrushShaftOrder, so the first to be displayed
                    bMin = Bx            'This is the shaft index with the lowest CrushShaftOrder
                End If
            End If
        Next Bx
        Dim rod, head As Label, word As Label
        For Bx = 0 To CrushShaftMax - 1
            If CrushShaftActive(Bx) Then
                rod = CType(PanCrush.Controls("LabCrushRod" & Bx.ToString), Label) 'Rod
                head = CType(PanCrush.Controls("LabCrushHead" & Bx.ToString), Label) 'Head
                word = CType(PanCrush.Controls("LabCrushWord" & Bx.ToString), Label) 'Word

                ' The rod moves 5 px per tick. Going from 268 down past 1 takes 54 ticks, about 11
                ' s at 200 ms.
                rod.Height = rod.Height + CrushShaftInt(Bx)
                head.Top = rod.Top + rod.Height
                Select Case CrushShaftInt(Bx)
                    Case Is < 0 'Lower
                        If rod.Height <= CrushShaftEnd(Bx) Then
                            'Reached the bottom
                            CrushShaftInt(Bx) = -CrushShaftInterval
                            CrushAssignShaft(Bx)
                        End If
                    Case Else 'Raise
                        If rod.Height >= CrushShaftEnd(Bx) Then
                            'Reached the top
                            CrushShaftInt(Bx) = CrushShaftInterval
                            CrushAssignShaft(Bx)
                            ' An empty word means the shaft was already answered and is only
                            ' refilling, so there is no penalty.
                            If word.Text <> "" Then
                                'Rod reached the top; time is up, count it as wrong
                                ScoreCountWrong += 1
                                UpdateScore()
                                EntryUsed(CInt(Val(word.Tag))) = False 'Word is immediately re-added to the list
                                EntryWrong(CInt(Val(word.Tag))) = True
                                If ChapterStats Then ChapterWrong(CrushShaftChapterx(Bx)) += 1
                            End If
                            ' Every shaft that tops out gets a new word and starts lowering.
                            CrushNew(Bx)
                        End If
                End Select
                If bMin = Bx Then
                    'Flags for actions
                    word.BackColor = Color.Gray
                Else
                    word.BackColor = Color.Black
                End If
            End If
        Next Bx
    End Sub

    '******************************** For Tool Bounce ********************************
    Const BounceBalls As Integer = 10
    'Tool Bounce ball moving variables
    Const BounceSpeedMax As Integer = 3  'Limit  how fast the balls can move

    Private BounceBallSpeedX(BounceBalls - 1) As Integer, BounceBallSpeedY(BounceBalls - 1) As Integer
    Private BounceBallXd(BounceBalls - 1) As Integer, BounceBallYd(BounceBalls - 1) As Integer
    Private BounceBallX(BounceBalls - 1) As Integer, BounceBallY(BounceBalls - 1) As Integer
    Private BounceBall(BounceBalls - 1) As Label
    Private BounceParsex As Integer
    Private BounceRefx, BounceRefxTo As Integer
    Private BounceTitle As String, BounceParseUsed() As Boolean
    Private BounceParse() As ModCommon.StructParse
    '--------------------------------------------------------------------------------
    Private Function BounceRandom() As Integer
        '--------------------------------------------------------------------------------
        ' Returns -1 or 1 at random
        '--------------------------------------------------------------------------------
        Do
            ' RandomGet can return 0 here. The loop retries until the direction is -1 or 1.
            BounceRandom = ModCommon.RandomGet(-1, 1)
        Loop Until Not BounceRandom = 0
    End Function
    '--------------------------------------------------------------------------------
    Private Sub BounceEntryInit()
        ''--------------------------------------------------------------------------------
        '' Called when a new entry is picked
        ''--------------------------------------------------------------------------------
        If EntryCount = PublicEntrys.Length Then
            EntryCount = 0
            ReDim EntryUsed(PublicEntrys.GetUpperBound(0))
        End If
        Dim Entryx As Integer = ModCommon.RandomGetUsed(0, PublicEntrys.GetUpperBound(0), EntryUsed, -1)
        BounceRefx = PublicEntrys(Entryx).Locations(0).Refx
        BounceRefxTo = PublicEntrys(Entryx).Locations(0).RefxTo
        ' This is set as soon as an entry starts and nothing in Bounce clears it, so the results
        ' list every entry begun.
        EntryWrong(Entryx) = True
        BounceTitle = ModSt.RefxFormat(PublicEntrys(Entryx).Locations(0).Refx, PublicEntrys(Entryx).Locations(0).RefxTo, ModSt.EnumRefStyle.Full)
        BounceEntryInitParse()
        EntryCount += 1
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub BounceEntryInitParse()
        ''--------------------------------------------------------------------------------
        '' Called when a new verse of the entry is started
        ''--------------------------------------------------------------------------------
        Dim balls As Integer

        ' The text is uppercased, and parsed words start at index 1.
        BounceParse = ModCommon.ParseGeneric(ModSt.TextData.Verses(BounceRefx).Text.ToUpper, 0, True, "")
        ReDim BounceParseUsed(BounceParse.GetUpperBound(0))

        'Determine how many balls to show
        balls = BounceBalls
        ' With fewer than 10 words there is one ball per word: 7 words give Length 8 and 7 balls.
        If BounceParse.Length - 1 < balls Then balls = BounceParse.GetUpperBound(0)

        For cz As Integer = 0 To BounceBalls - 1
            If cz <= balls - 1 Then
                Dim b As Integer = -1 'Default for random
                ' The first four balls carry words 1 to 4, so the next word to click is on screen
                ' at the start. The rest are random.
                If cz <= 3 Then b = cz + 1 'First four sets are constants
                BounceBallCreate(cz, b)
                BounceBall(cz).Visible = True
            Else
                BounceBall(cz).Text = ""
                BounceBall(cz).Visible = False
            End If
        Next
        'Reset counter
        BounceParsex = 0
        ' BounceParsex counts solved words, and the expected word is BounceParse(BounceParsex +
        ' 1).
        BounceUpdateVerse()
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub BounceBallCreate(ByVal Index As Integer, ByVal Parsex As Integer)
        ''--------------------------------------------------------------------------------
        '' Called when a new ball is created
        ''--------------------------------------------------------------------------------
        Select Case Parsex
            Case -1
                Parsex = ModCommon.RandomGetUsed(1, BounceParse.GetUpperBound(0), BounceParseUsed, -1)
            Case 0
                'Get next word 
                For x As Integer = 1 To BounceParse.GetUpperBound(0)
                    If BounceParseUsed(x) = False Then Parsex = x : Exit For
                Next x
        End Select
        ' 0 means no word is left. An empty Text makes BounceMove skip the ball.
        If Parsex = 0 Then          'No words left, exit
            BounceBall(Index).Text = ""
            BounceBall(Index).Visible = False
        Else
            BounceParseUsed(Parsex) = True
            With BounceBall(Index)
                ' This adds 10 px of padding beyond the measured text.
                .Width = ModCommon.MeasureWidth(BounceParse(Parsex).Word, .Font) + 10
                Dim colors() As Color = {Color.DarkRed, Color.DarkBlue, Color.DarkGreen, Color.DarkCyan, _
                                            Color.DarkGoldenrod, Color.DarkGray, Color.DarkKhaki, Color.DarkOrange}
                .BackColor = colors(ModCommon.RandomGet(0, colors.Length - 1))
                .ForeColor = System.Drawing.Color.White
                .Text = BounceParse(Parsex).Word
            End With
            BounceBallSpeedX(Index) = ModCommon.RandomGet(1, BounceSpeedMax)
            BounceBallSpeedY(Index) = ModCommon.RandomGet(1, BounceSpeedMax)
            BounceBallXd(Index) = BounceRandom()
            BounceBallYd(Index) = BounceRandom()
            ' New balls start at the center of the ball area.
            BounceBallX(Index) = CInt(PanBounceBalls.Width / 2)
            BounceBallY(Index) = CInt(PanBounceBalls.Height / 2)
        End If 'No words left
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub BounceBallClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)
        ''--------------------------------------------------------------------------------
        '' Called when a ball is clicked
        ''--------------------------------------------------------------------------------
        Dim lab As Label, Index As Integer
        lab = CType(eventSender, Label)
        Index = CInt(Val(lab.Tag))
        ' Words are compared by text, so when a word repeats in the verse, any ball showing it is
        ' accepted.
        If lab.Text = BounceParse(BounceParsex + 1).Word Then
            'Correct; move ahead
            BounceBall(Index).Visible = False
            ModSettings.SoundPlay(ModSettings.SettingsGlobal(0, ModSettings.EnumSettingsGlobal.SoundRight).Str, AudioPlayMode.Background, False) 'Correct
            ScoreCountRight += 1
            BounceParsex += 1
            ' BounceParsex equals the upper bound once the last word is solved, for example 7 for
            ' a 7-word verse.
            If BounceParsex = BounceParse.GetUpperBound(0) Then
                ' An entry may span several verses up to RefxTo. Each is played in turn before a
                ' new entry.
                BounceRefx += 1 'Continue reading
                If BounceRefx > BounceRefxTo Then
                    BounceEntryInit()
                Else
                    BounceEntryInitParse()
                End If
            Else
                BounceUpdateVerse()
                ' The clicked ball is reused for the lowest unused word, which keeps the upcoming
                ' words supplied in reading order.
                BounceBallCreate(Index, 0)
            End If
        Else
            ModSettings.SoundPlay(ModSettings.SettingsGlobal(0, ModSettings.EnumSettingsGlobal.SoundWrong).Str, AudioPlayMode.Background, False) 'Incorrect
            ScoreCountWrong += 1
        End If
        UpdateScore()
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub BounceUpdateVerse()
        ''--------------------------------------------------------------------------------
        '' Called when another word has been solved
        ''--------------------------------------------------------------------------------
        Dim mode As New ModSt.StructHiliteMode
        With mode
            .Mode = ModRtz.EnumHiliteMode.Keywords
            .Style = ModRtz.EnumHiliteStyle.KeywordsColors
            .Refxs = ModSt.RefxsInit(BounceRefx, 0)
            .UseWpos = True
            ' This reveals the verse up to the words solved so far.
            .UpToWpos = BounceParsex
            .RefStyle = ModSt.EnumRefStyle.Full
            .RefUnderline = True
            .RefSkipLine = True
            .ColorFlag = True
        End With
        Dim h As String = ModSt.HiliteVerse(mode, Nothing, False, Nothing, 1, 14, False)
        ModSt.HilitePic(PictureBoxHiliteBounce.PanText, PictureBoxHiliteBounce.PicText, h, "", False)
    End Sub
    '--------------------------------------------------------------------------------
    Private Sub BounceMove()
        ''--------------------------------------------------------------------------------
        '' Called from TmrMove \ Tick to move Labels
        ''--------------------------------------------------------------------------------
        For cz As Integer = 0 To BounceBalls - 1
            ' Visible is forced True each tick, so a ball stays hidden only while its Text is
            ' empty.
            If BounceBall(cz).Text <> "" Then
                BounceBallX(cz) += (BounceBallXd(cz) * BounceBallSpeedX(cz))
                ' On hitting an edge the ball is clamped inside, reverses, and takes a new speed
                ' from 1 to BounceSpeedMax.
                If BounceBallX(cz) < 0 Then
                    BounceBallX(cz) = 0
                    BounceBallXd(cz) = -BounceBallXd(cz)
                    BounceBallSpeedX(cz) = ModCommon.RandomGet(1, BounceSpeedMax)
                ElseIf BounceBallX(cz) + BounceBall(cz).Width > PanBounceBalls.Width Then
                    BounceBallX(cz) = PanBounceBalls.Width - BounceBall(cz).Width
                    BounceBallXd(cz) = -BounceBallXd(cz)
                    BounceBallSpeedX(cz) = ModCommon.RandomGet(1, BounceSpeedMax)
                End If
                BounceBallY(cz) += (BounceBallYd(cz) * BounceBallSpeedY(cz))
                If BounceBallY(cz) < 0 Then
                    BounceBallY(cz) = 0
                    BounceBallYd(cz) = -BounceBallYd(cz)
                    BounceBallSpeedY(cz) = ModCommon.RandomGet(1, BounceSpeedMax)
                ElseIf BounceBallY(cz) + BounceBall(cz).Height > PanBounceBalls.Height Then
                    BounceBallY(cz) = PanBounceBalls.Height - BounceBall(cz).Height
                    BounceBallYd(cz) = -BounceBallYd(cz)
                    BounceBallSpeedY(cz) = ModCommon.RandomGet(1, BounceSpeedMax)
                End If
                With BounceBall(cz)
                    .Left = BounceBallX(cz)
                    .Top = BounceBallY(cz)
                    .Visible = True
                End With
            End If

        Next cz
    End Sub

    '******************************** Miscellaneous Tools ********************************
    '-------------------------------------------------------------------------------- 
    Private Sub WordsFirstlast(ByVal RefxLow As Integer, ByVal RefxHigh As Integer, ByRef MinWord As Integer, ByRef MaxWord As Integer)
        ''--------------------------------------------------------------------------------
        '' Called when user specifies a range of chapterno\'s
        '' Based upon the range of chapters, returns the lowest and highest words 
        '' Parameters: 
        '' RefxLow\         RefxLo of the first chapter
        '' RefxHigh\        RefxHi of the last chapter
        '' MinWord    First TextData.Wordxs[] chapter in the range
        '' MaxWord    Last TextData.Wordxs[] chapter in the range
        ''--------------------------------------------------------------------------------
        Dim x As Integer
        ' -1 marks no entry found yet. These defaults cover the whole list when no entry matches.
        MinWord = -1
        MaxWord = PublicEntrys.GetUpperBound(0)
        For x = 0 To PublicEntrys.GetUpperBound(0)
            ' Entries are expected in Refx order. MinWord is the first entry at or after RefxLow,
            ' and MaxWord is the last at or before RefxHigh. Example: Refx values 3, 5, 8, 12, 15
            ' with range 5 to 12 give MinWord 1 and MaxWord 3.
            If PublicEntrys(x).Locations(0).Refx >= RefxLow And MinWord = -1 Then MinWord = x
            If PublicEntrys(x).Locations(0).Refx <= RefxHigh Then MaxWord = x
        Next
        If MinWord = -1 Then MinWord = 0

    End Sub

    Private Sub UpdateScore()
        'Update the score board after a right\wrong answer
        LabRight.Text = ScoreCountRight.ToString
        LabWrong.Text = ScoreCountWrong.ToString
        ' The score is right minus wrong and can go negative.
        LabScore.Text = (ScoreCountRight - ScoreCountWrong).ToString
    End Sub

    Private Sub ChapteridPop()
        'Populate the listbox
        LstChapterid.Items.Clear()
        Dim i As Integer
        For Each i In PublicChapterxs
           LstChapterid.Items.Add(ModSt.TextData.Chapters(i).Mini)
        Next

    End Sub

    Private Sub ResultsPop()
        ''--------------------------------------------------------------------------------
        '' Called at the end of the tool to compile results
        ''--------------------------------------------------------------------------------
        If ChapterStats Then
            'Chapter Results
            'Add columns to each LSV
            ModCommon.LsvColAdd(LsvResultsChapter, "Chapter", "Chapter", 0, HorizontalAlignment.Left, "", False)
            ModCommon.LsvColAdd(LsvResultsChapter, "Right", "Right", 50, HorizontalAlignment.Right, "", False)
            ModCommon.LsvColAdd(LsvResultsChapter, "Wrong", "Wrong", 50, HorizontalAlignment.Right, "", False)
            ModCommon.LsvColAdd(LsvResultsChapter, "Percent", "%", 50, HorizontalAlignment.Right, "", False)
            ModCommon.LsvColWidth(LsvResultsChapter, 0, True)
            Dim x As Integer
            ' Every chapterx between the first and last is visited, including ones not in
            ' PublicChapterxs. Rows appear only where something was scored.
            For x = PublicChapterxs(0) To PublicChapterxs(PublicChapterxs.GetUpperBound(0))
                ' Or on the two counts is bitwise and is nonzero when either count is nonzero.
                ' This keeps the division below from being 0/0.
                If (ChapterRight(x) Or ChapterWrong(x)) Then
                    ' Example: 3 right and 1 wrong gives 75.00. Catchem adds 2 per right answer,
                    ' so one hit and one miss show 2, 1 and 66.67. Zero right shows ".00" because
                    ' "###" drops the leading zero.
                    LsvResultsChapter.Items.Add(New ListViewItem(New String() {ModSt.TextData.Chapters(x).Mini, ChapterRight(x).ToString, ChapterWrong(x).ToString, (ChapterRight(x) / (ChapterRight(x) + ChapterWrong(x)) * 100).ToString("###.00")}))
                End If
            Next

            ModCommon.LsvColAdd(LsvResultsMissed, "Entry", "", 0, HorizontalAlignment.Left, "", False)
            ModCommon.LsvColAdd(LsvResultsMissed, "Verse", "", 75, HorizontalAlignment.Left, "", False)
            ModCommon.LsvColWidth(LsvResultsMissed, 0, True)

            For x = 0 To PublicEntrys.GetUpperBound(0) Step 1

                If EntryWrong(x) Then
                    Dim liItems As New ListViewItem
                    ' Bounce is not listed because it never has ChapterStats True.
                    Select Case PublicTool
                        Case ModMain.EnumTool.GamesChapterid
                            liItems = LsvResultsMissed.Items.Add(New ListViewItem(New String() {PublicEntrys(x).Text, ""}))
                        Case ModMain.EnumTool.GamesCatchem
                            ' The entry's keyword, as CatchemNew made its target.
                            liItems = LsvResultsMissed.Items.Add(New ListViewItem(New String() {ModSt.TextData.Wordxs(PublicEntrys(x).WordxKey).Word.Trim, ModSt.TextData.Verses(PublicEntrys(x).Locations(0).Refx).Ref}))
                        Case ModMain.EnumTool.GamesCrush
                            liItems = LsvResultsMissed.Items.Add(New ListViewItem(New String() {PublicEntrys(x).Text, ModSt.TextData.Verses(PublicEntrys(x).Locations(0).Refx).Ref}))
                    End Select
                    ' The tag is the PublicEntrys index that the selection handler reads back.
                    liItems.Tag = x.ToString
                End If
            Next
        Else 'Not ChapterStats

            'Chapter Results pane (which hasn't been added yet so delete it)
            GbxResultsChapter.Visible = False
            ' The missed list moves up into the space of the hidden chapter box.
            GbxResultsMissed.Top = GbxResultsChapter.Top
            GbxResultsMissed.Height = PanResults.Height - GbxResultsMissed.Top - 5
            'Entries missed result (Horizontal two columns)
            ModCommon.LsvColAdd(LsvResultsMissed, "Ref", "Verse", 75, HorizontalAlignment.Left, "", False)
            ModCommon.LsvColWidth(LsvResultsMissed, 0, True)
            'Show only the missed entries
            For x As Integer = 0 To PublicEntrys.GetUpperBound(0) Step 1
                If EntryWrong(x) Then
                    Dim liItem = LsvResultsMissed.Items.Add(New ListViewItem(New String() {ModSt.RefxFormat(PublicEntrys(x).Locations(0).Refx, PublicEntrys(x).Locations(0).RefxTo, ModSt.EnumRefStyle.Full)}))
                    liItem.tag = x.ToString
                End If
            Next
        End If
    End Sub

    '******************************** For Tool Crush ********************************
    Private Function VerseFirstWordsGet(ByVal Refx As Integer) As String
        ''--------------------------------------------------------------------------------
        '' Called to get the first words of a verse
        ''--------------------------------------------------------------------------------
        Dim text As String = String.Empty
        ModCommon.ParseGeneric(ModSt.TextData.Verses(Refx).Text, 3, True, text)
        Return text
    End Function

    Private Sub LsvResultsMissed_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LsvResultsMissed.SelectedIndexChanged
        ''---------------------------------------------------------------------------------------------------
        '' Called when the entries are clicked (when gamecardResults is being used
        ''---------------------------------------------------------------------------------------------------
        Dim i As Integer
        With LsvResultsMissed
            If .SelectedItems.Count > 0 Then
                i = CInt(Val(.SelectedItems(0).Tag))
                Dim h As String
                Dim hilitemode As New ModSt.StructHiliteMode
                hilitemode.Mode = ModRtz.EnumHiliteMode.Keywords
                hilitemode.Style = ModRtz.EnumHiliteStyle.KeywordsColors
                hilitemode.Refxs = ModSt.RefxsInit(PublicEntrys(i).Locations(0).Refx, PublicEntrys(i).Locations(0).RefxTo)
                hilitemode.RefStyle = ModSt.EnumRefStyle.Full
                hilitemode.RefSkipLine = True
                hilitemode.RefUnderline = True
                hilitemode.ColorFlag = True
                Dim hilite(0) As ModSt.StructHilite
                With hilite(0)
                    .Style = ModRtz.EnumHiliteStyle.KeywordsRoundInverse
                    .Location = PublicEntrys(i).Locations(0)
                    ' Only the one word at the entry's position is hilited.
                    .Location.Wlen = 1
                End With
                h = ModSt.HiliteVerse(hilitemode, hilite, False, Nothing, 1, 12, False)
                ModSt.HilitePic(PictureBoxHiliteResults.PanText, PictureBoxHiliteResults.PicText, h, "", False)
            End If
        End With
    End Sub

    Private Sub KeywordtestProcess()
        'Pick a verse with keywords and show it
        KeywordtestCount = 0
        KeywordtestTotal = 0

        Dim refx As Integer

        ' This retries random entries until one verse has a keyword. If no entry in PublicEntrys
        ' has one, the loop does not end.
        While KeywordtestTotal <= 0

            'Pick a random verse
            'Get a random verse and convert to Refx (the verse reference index)
            CurrentIx = ModCommon.RandomGet(0, PublicEntrys.GetUpperBound(0))
            refx = PublicEntrys(CurrentIx).Locations(0).Refx

            'Find keywords in it
            Dim text As String = ModSt.TextData.Verses(refx).Text
            Dim parses() As ModCommon.StructParse = ModSt.ParseText(text, True, 0, True, "")
            For cw As Integer = 1 To parses.GetUpperBound(0)
                ' This counts with the same test the click handler scores by.
                If ModSt.TextData.Wordxs(parses(cw).WordxKey).Keyword > 0 And ModSt.TextData.Wordxs(parses(cw).WordxKey).Keyword <= ModSt.KeywordOccursHiliteLimit Then
                    KeywordtestTotal += 1
                End If
            Next
        End While

        'Disply the number of keywords
        LabKeywordTestIdentify.Text = KeywordtestTotal.ToString

        'Print out the verse with no hiliting
        With KeywordtestHiliteMode
            .Refxs = ModSt.RefxsInit(refx, 0)
            .RefStyle = ModSt.EnumRefStyle.Full
            .RefSkipLine = True
            .ColorFlag = True
            .HtagWordsFlag = True
        End With
        Dim pic As String
        pic = ModSt.HiliteVerse(KeywordtestHiliteMode, Nothing, True, KeywordtestHtag, 1, ModSettings.SettingsFonts(0, ModSettings.EnumSettingsFonts.Text).Font.Size, False)
        ' The returned htags are the click targets. The click handler blanks their Text as
        ' keywords are scored.
        KeywordtestHtag = ModSt.HilitePic(PanKeywordTestText, PicKeywordtestText, pic, "", False)

        'Reset array for hilites
        KeywordtesthiliteMax = 0
    End Sub


End Class
