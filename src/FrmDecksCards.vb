Imports System.Speech.Synthesis

Friend Class FrmDecksCards
    '-Creation date: 09-08-2023
    '-Modification date/s: 09-18-2023

    ' #########################
    ' # Fields
    ' #########################

    Public PublicFile As String
    Public PublicTitle As String
    Private Showing As Boolean


    Private SessionWords As Integer                         'Number of words reviewed during the session.
    Private SessionStopwatch As New Stopwatch               'Session timer.
    Private BulbTimerTickSecondsMax As Integer              'For long time quiz how many seconds can pass before the quiz moves on.
    Private BulbTimerTickSecondsCount As Integer            'Keeps track of how many seconds have passed while the Bulb timer was turned on.

    Private QuizShowing As Boolean                          'True if the quiz answer is showing.
    Private QuizFontx As Integer                            '0 = Regular, 1 = Bold.

    Private CardsInfo As StructDecksCardsInfo                     'Summary statistics for the deck.
    Private CardsDatas() As StructDecksCardsData                  'File for the deck.
    ''' <summary>
    ''' Stays -1 until the first NextEntry; the answer buttons sit in PanButtons, which stays
    ''' disabled until ButStopwatchStart loads a card.
    ''' </summary>
    Private CardsDatasx As Integer = -1                     'Pointer to the current entry.
    Private CardsIndexs As New List(Of Integer)             'Randomly sorted list of quiz words.

    Private Speech As SpeechSynthesizer
    Private Const BypassRefxsMax As Integer = 3             'The three previously shown verses. We don't want these showing next to reduce studying the same ones over and over.
    Private BypassRefxs As New List(Of Integer)             'The previousl three verses.
    ''' <summary>
    ''' Stays 0 when fewer than 50 cards are open at the first shuffle, which turns mid-round
    ''' reshuffles off.
    ''' </summary>
    Private ReshuffleAt As Integer                       'Forces a good randomization instead of studying the same verses between reshuffles.
    Private ReshuffleCount As Integer
    Private FrmTextLookup As New FrmText


    Private Sub FrmDecksCards_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        '-Saves before closing.

        DecksCardsFileInfoWrite(PublicFile, CardsInfo, False)
        Speech.Dispose()
        MyBase.Dispose()

        CardsShowing = False
    End Sub

    Private Sub FrmDecksCards_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        '******************************
        '*** Initialize the form
        '******************************

        FrmInit(Me, My.Resources.Tool_Decks_64, "Flashcards")
        Speech = New SpeechSynthesizer
        SpeechInit(Speech, SettingsGlobal(0, EnumSettingsGlobal.SpeechVolume).Int, SettingsGlobal(0, EnumSettingsGlobal.SpeechRate).Int)

        '******************************
        '*** Buttons
        '******************************

        ButShow.Image = ImageListGetImage(FrmBitmaps.Iml32x32, "DecksCardsShow")
        ButRight.Image = ImageListGetImage(FrmBitmaps.Iml32x32, "DecksCardsRight")
        ButWrong.Image = ImageListGetImage(FrmBitmaps.Iml32x32, "DecksCardsWrong")
        ButBookmark.Image = ImageListGetImage(FrmBitmaps.Iml32x32, "DecksCardsBookmark")

        '******************************
        '*** Stopwatch Buttons
        '******************************

        ButStopwatchStart.Image = ImageListGetImage(FrmBitmaps.Iml16x16, "SspStart")
        ButStopwatchPause.Image = ImageListGetImage(FrmBitmaps.Iml16x16, "SspPause")

        '******************************
        '*** Initialize the $ vars
        '******************************

        'Read data file.
        CardsDatas = DecksCardsFileDataRead(PublicFile)
        ' CardsInfo.Max becomes ProCompleted.Maximum; UpdateStats sets the bar to the completed
        ' count, which must stay within 0 to Max or ProgressBar throws.
        CardsInfo = DecksCardsFileInfoRead(PublicFile)

        'Setup progress bar.
        ProCompleted.Maximum = CardsInfo.Max

        '******************************
        '*** Bulb and quiz
        '******************************

        TmrBulb.Stop()
        UpdateBulb(False)
        If SettingsLocal(0, EnumSettingsLocal.CardsQuoteBee).Bool = True Then        'Long time quiz?

            QuizFontx = 0
            ' Long-time mode grades only by Right or the bulb, so Right takes the Show button's
            ' slot.
            ButRight.Left = ButShow.Left
            ButShow.Visible = False
            ButWrong.Visible = False
            ButTimerStart.Visible = True
            BulbTimerTickSecondsMax = 10
            TmrBulb.Interval = 1000

        Else

            BulbTimerTickSecondsMax = 3
            QuizFontx = 1
            ' The +1 keeps the interval above zero, which Timer requires; a setting of 4 gives
            ' 5000 ms.
            TmrBulb.Interval = (SettingsLocal(0, EnumSettingsLocal.CardsTimerSeconds).Int + 1) * 1000

        End If

        '******************************
        '*** Stats
        '******************************

        UpdateStats()

        CardsShowing = True
    End Sub

    Private Sub TmrBulb_Tick(sender As Object, e As EventArgs) Handles TmrBulb.Tick
        '-This timer goes off to count time. In the SYSAFEN mode it is used to count down long quiz times.
        '-In the Pomodoro mode it is used to turn on/off the light bulb.

        'Local variable/s
        'None

        Select Case ModInfo.Orgcodex

            Case = EnumOrgcodex.SYSAFEN
                '---Keep incrementing the count to see if the time is up yet.

                BulbTimerTickSecondsCount += 1
                LabBulbCountdown.Text = (BulbTimerTickSecondsMax - BulbTimerTickSecondsCount).ToString

                If BulbTimerTickSecondsCount = BulbTimerTickSecondsMax Then

                    'Time to turn the bulb off.
                    TmrBulb.Stop()
                    ' With one tick per second and a maximum of 10, the countdown stops at 0 after
                    ' ten seconds.
                    UpdateBulb(False)

                End If

                Exit Select


            ' Here the timer is one-shot: the first tick plays the sound and UpdateBulb(False)
            ' stops it, so the bulb stays lit for one interval per card.
            Case Else
                '---Turn the bulb off.

                'Play the sound if it's turned on.
                If SettingsGlobal(0, EnumSettingsGlobal.Sounds).Bool = True Then SoundPlay(SettingsGlobal(0, EnumSettingsGlobal.SoundNeutral).Str, Microsoft.VisualBasic.AudioPlayMode.Background, False)

                'Turn the bulb off.
                UpdateBulb(False)

        End Select

    End Sub

    Private Sub TmrStats_Tick(sender As Object, e As EventArgs) Handles TmrStats.Tick
        'Updates the stats.

        UpdateTime(False)
    End Sub

    Private Sub ButShow_Click(sender As Object, e As EventArgs) Handles ButShow.Click
        LabEntry.Visible = True
        ShowAnswer()
    End Sub

    Private Sub ButRight_Click(sender As Object, e As EventArgs) Handles ButRight.Click
        'Correct.

        If CardsDatas(CardsDatasx).Status = EnumDecksCardsStatus.Pending Or CardsDatas(CardsDatasx).Status = EnumDecksCardsStatus.Missed Then

            ' Only open cards change: Pending becomes DoneRight and a card missed earlier ends as
            ' DoneWrong (and leaves the missed count); an already finished card keeps its status.
            If CardsDatas(CardsDatasx).Status = EnumDecksCardsStatus.Pending Then
                CardsInfo.DoneRightCount += 1
                CardsDatas(CardsDatasx).Status = EnumDecksCardsStatus.DoneRight
            Else
                CardsInfo.DoneWrongCount += 1 : CardsInfo.MissedCount -= 1
                CardsDatas(CardsDatasx).Status = EnumDecksCardsStatus.DoneWrong
            End If

        End If
        DecksCardsFileDataWrite(PublicFile, CardsDatas, CardsDatasx, False)

        ' Only right answers add to SessionWords, so the pace and finish estimate count right
        ' answers, not misses.
        SessionWords += 1

        UpdateStats()
        UpdateTime(True)

        ' With every card finished, the summary is saved, both timers stop and the form closes
        ' instead of asking NextEntry for a card.
        If CardsInfo.DoneRightCount + CardsInfo.DoneWrongCount = CardsInfo.Max Then

            'Close it all down by finishing the quiz.
            DecksCardsFileInfoWrite(PublicFile, CardsInfo, False)
            SessionStopwatch.Stop()
            TmrStats.Enabled = False
            TmrBulb.Enabled = False
            MessageBox.Show("Done!", ProgTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Close()

        Else
            'Show the next entry.
            NextEntry()
        End If

        'Reset.
        ButTimerStart.Enabled = True
        ButTimerStart.Visible = True
        LabBulbCountdown.Visible = False

    End Sub

    Private Sub ButWrong_Click(sender As Object, e As EventArgs) Handles ButWrong.Click
        'Wrong.

        If CardsDatas(CardsDatasx).Status = EnumDecksCardsStatus.Pending Then
            ' A miss is counted only the first time; a card already Missed leaves MissedCount
            ' unchanged.
            CardsInfo.MissedCount += 1
            CardsDatas(CardsDatasx).Status = EnumDecksCardsStatus.Missed
            DecksCardsFileDataWrite(PublicFile, CardsDatas, CardsDatasx, False)
        End If

        UpdateStats()
        NextEntry()

    End Sub

    Private Sub ButBookmark_Click(sender As Object, e As EventArgs) Handles ButBookmark.Click
        'Toggles the bookmark status of the current card.

        CardsDatas(CardsDatasx).Bookmark = Not CardsDatas(CardsDatasx).Bookmark
        CardsInfo.BookmarkedCount += If(CardsDatas(CardsDatasx).Bookmark, 1, -1)
        DecksCardsFileDataWrite(PublicFile, CardsDatas, CardsDatasx, False)

        ' Redrawing updates the bookmark label, but also re-speaks the prompt and hides the answer
        ' again when those settings are on.
        ShowEntry(CardsDatasx)

    End Sub


    ''' <summary>
    ''' In long-time mode clicking the bulb grades the card as correct; the handler ignores its
    ''' arguments, so Nothing is passed.
    ''' </summary>
    Private Sub PicBulb_Click(sender As Object, e As EventArgs) Handles PicBulb.Click
        '-Correct answer.

        If SettingsLocal(0, EnumSettingsLocal.CardsQuoteBee).Bool = True Then ButRight_Click(Nothing, Nothing)

    End Sub

    Private Sub ButTimerStart_Click(sender As Object, e As EventArgs) Handles ButTimerStart.Click
        '-For the Long-Time Bible mode only, starts the timer and next quiz.

        'Local variable/s
        'None

        LabBulbCountdown.Text = BulbTimerTickSecondsMax.ToString
        ' Reset before UpdateBulb(True) starts the timer, so each countdown starts from the full
        ' BulbTimerTickSecondsMax.
        BulbTimerTickSecondsCount = 0
        UpdateBulb(True)
        ButTimerStart.Enabled = False
        ButTimerStart.Visible = False

        Select Case ModInfo.Orgcodex

            Case = EnumOrgcodex.SYSAFEN
                LabBulbCountdown.Visible = True

            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Also runs on resume after a pause, so resuming moves on; the card left on screen is out of
    ''' the current order until the next rebuild.
    ''' </summary>
    Private Sub ButStopwatchStart_Click(sender As Object, e As EventArgs) Handles ButStopwatchStart.Click
        '-Starts the session.

        NextEntry()
        PanButtons.Enabled = True
        ButStopwatchStart.Enabled = False
        ButStopwatchPause.Enabled = True
        SessionStopwatch.Start()
        ButTimerStart.Enabled = True
        ButTimerStart.Visible = True
        LabBulbCountdown.Visible = False

    End Sub

    Private Sub ButStopwatchPause_Click(sender As Object, e As EventArgs) Handles ButStopwatchPause.Click
        '-Pauses the session.

        PanButtons.Enabled = False
        ButStopwatchStart.Enabled = True
        ButStopwatchPause.Enabled = False
        SessionStopwatch.Stop()

    End Sub

    Private Function QuizFontsize() As Integer
        '-Returns the size of the font to use whem showing a card.

        If SettingsLocal(0, EnumSettingsLocal.CardsQuoteBee).Bool = True Then

            Return 25

        Else

            Return SettingsFonts(0, EnumSettingsFonts.Text).Font.Size

        End If

    End Function

    ''' <summary>
    ''' Assumes at least one card is Pending or Missed; ButRight closes the form once every card is
    ''' finished.
    ''' </summary>
    Private Sub NextEntry()
        '**********************************
        '***  Goes to the next card entry.
        '**********************************

        'Local variable/s
        Dim bolReshuffle As Boolean
        Dim bolFirstReshuffle As Boolean
        Dim TempID As Integer
        Dim TempRefx As Integer
        Dim NewColor As Color

        Do

            bolReshuffle = False
            ' ReshuffleCount > 0 keeps the first call, where both counters are 0, from counting as
            ' a timed reshuffle.
            If ReshuffleCount > 0 And ReshuffleCount = ReshuffleAt Then
                bolReshuffle = True
                ReshuffleCount = 0                      'Reset the counter.
            End If

            '******************************
            '*** Load the pointer list
            '******************************

            bolFirstReshuffle = False
            ' The order is rebuilt when the reshuffle count is reached or the current order is
            ' used up. Only Pending and Missed cards go in, so missed cards come back and finished
            ' ones drop out.
            If bolReshuffle = True Or CardsIndexs.Count = 0 Then

                If CardsIndexs.Count = 0 Then
                    bolFirstReshuffle = True                'First time through.
                End If

                'Randomize the list.
                Dim ID As New List(Of Integer)
                Dim Ref As New List(Of Integer)

                For TempRefx = 0 To CardsDatas.Length - 1
                    If CardsDatas(TempRefx).Status = EnumDecksCardsStatus.Pending Or CardsDatas(TempRefx).Status = EnumDecksCardsStatus.Missed Then
                        ' Each card gets a random key from 1 to 10000; equal keys just leave those
                        ' cards in an arbitrary order.
                        ID.Add(RandomGet(1, 10000))             'Load random IDs.
                        Ref.Add(TempRefx)                       'Pair the pointers.
                    End If
                Next TempRefx
                Dim IDa() As Integer = ID.ToArray()
                Dim Refa() As Integer = Ref.ToArray()
                ' Sorting the keys reorders Refa with them, which shuffles the card indexes.
                Array.Sort(IDa, Refa)                           'Sorts the pointer so the pointer is also sorted.
                CardsIndexs.Clear()
                For Each cc In Refa
                    CardsIndexs.Add(cc)
                Next

                'Set reshuffle count.
                If bolReshuffle = False And ReshuffleAt = 0 Then
                    If CardsIndexs.Count >= 50 Then
                        ' Set once, on the first build only: 20% of the open cards, e.g. 120 cards
                        ' give a reshuffle every 24 cards shown.
                        ReshuffleAt = CInt(CardsIndexs.Count * 0.2)
                    End If
                End If

            End If

            '******************************
            '*** Get the next entry
            '******************************

            TempID = CardsIndexs(0)
            CardsIndexs.RemoveAt(0)

            ' The bypass check uses the Refx of the card's last location; a Refx of 0 is never
            ' bypassed.
            TempRefx = CardsDatas(TempID).Locations(CardsDatas(TempID).Locations.Length - 1).Refx
            ' A card whose ref is among the last three is skipped and dropped from this order; it
            ' returns at the next rebuild if still open.
            If TempRefx > 0 And BypassRefxs.Contains(TempRefx) = True Then
                If bolFirstReshuffle = True Then
                    ' After a rebuild, each skip frees the oldest bypass entry, so a pool made
                    ' only of recent refs still yields a card instead of looping forever.
                    BypassRefxs.RemoveAt(0)
                End If
            Else
                If BypassRefxs.Count = BypassRefxsMax Then
                    BypassRefxs.RemoveAt(0)
                End If
                BypassRefxs.Add(TempRefx)
                CardsDatasx = TempID                                'New current index.
                ReshuffleCount += 1
                Exit Do
            End If

        Loop

        '******************************
        '*** Show the next entry
        '******************************

        Select Case CardsDatas(CardsDatasx).Occurs
            Case = 1, 2
                NewColor = SettingsColors(0, CardsDatas(CardsDatasx).Occurs).Color
            Case Else
                NewColor = Color.Black
        End Select
        ShowEntry(CardsDatasx)

    End Sub

    Private Sub ShowEntry(Index As Integer)
        '-Show the next card entry.

        'Local variable/s
        Dim Word As String
        Dim Fontsize As Single
        Dim WordCount As Integer

        '******************************
        '*** Set bookmark
        '******************************

        LabBookmarked.Visible = CardsDatas(CardsDatasx).Bookmark

        '******************************
        '*** Set answer box
        '******************************

        PictureBoxHiliteText.Clear()
        ' Stops any bulb timer left from the previous card; the bulb is relit at the end unless
        ' long-time mode waits for Begin.
        UpdateBulb(False)

        With LabEntry

            ' When prompts are spoken (global 22) and local 8 is on, the prompt starts hidden
            ' until ButShow reveals it.
            If SettingsGlobal(0, EnumSettingsGlobal.Speech).Bool = True And SettingsLocal(0, EnumSettingsLocal.CardsHideRef).Bool = True Then
                .Visible = False
            Else
                .Visible = True
            End If

            If CardsDatas(CardsDatasx).Status = EnumDecksCardsStatus.Missed Then
                .BackColor = Color.Red
                .ForeColor = Color.White
            Else
                .BackColor = BackColor
                .ForeColor = Color.Black
            End If

            .Text = CardsDatas(CardsDatasx).Text
            Word = String.Empty
            ' For verse decks with local 11 on, a memory verse gets its prompt appended after a
            ' comma.
            If CardsInfo.Listid = EnumListid.Verse And SettingsLocal(0, EnumSettingsLocal.CardsShowPrompt).Bool = True And TextData.Verses(CardsDatas(CardsDatasx).Locations(0).Refx)._Memory = EnumRangeFilter.Memory Then
                Word = MemoryGet(CardsDatas(CardsDatasx).Locations(0).Refx).Prompt
                If Word <> "" Then .Text &= ", " & Word
            End If

            ' Long-time mode with local 11 uses 30, or 20 when the appended prompt has more than 7
            ' words.
            Fontsize = 40
            If SettingsLocal(0, EnumSettingsLocal.CardsQuoteBee).Bool = True And SettingsLocal(0, EnumSettingsLocal.CardsShowPrompt).Bool = True Then
                Fontsize = 30
                WordCount = StringWordCount(Word)
                If WordCount > 7 Then Fontsize = 20
            End If
            .Font = New Font(.Font.Name, Fontsize)

            .Tag = LabEntry.Text
            .Refresh()

        End With

        '******************************
        '*** Speak the answer
        '******************************

        If SettingsGlobal(0, EnumSettingsGlobal.Speech).Bool = True Then
            Select Case CardsInfo.Listid
                Case EnumListid.Keywords1, EnumListid.Keywords2, EnumListid.Keywords3, EnumListid.Keywords, EnumListid.WordPhrase2, EnumListid.WordPhrase3, EnumListid.Phrases
                    SpeechSayWord(Speech, CardsDatas(CardsDatasx).Locations(0).Refx, CardsDatas(CardsDatasx).Locations(0).Wpos, 0, CardsDatas(CardsDatasx).Text, True)
                Case EnumListid.BackToBacks, EnumListid.Alliterations, EnumListid.Parentheticals, EnumListid.Verse
                    SpeechReference(CardsDatas(CardsDatasx).Locations(0).Refx, True)
            End Select
        End If

        '******************************
        '*** Show the answer buttons
        '******************************

        QuizShowing = False
        ' With local 9 on outside long-time mode, Right and Wrong stay disabled until Show reveals
        ' the answer.
        If SettingsLocal(0, EnumSettingsLocal.CardsHideAnswer).Bool = True And SettingsLocal(0, EnumSettingsLocal.CardsQuoteBee).Bool = False Then
            ButRight.Enabled = False
            ButWrong.Enabled = False
            ButShow.Enabled = True
            ButShow.Focus()
        Else
            ShowAnswer()
        End If

        '******************************
        '*** Set stats
        '******************************

        UpdateStats()

        '******************************
        '*** Start the bulb timer
        '******************************

        UpdateBulb(Not SettingsLocal(0, EnumSettingsLocal.CardsQuoteBee).Bool)

    End Sub

    Private Sub ShowAnswer()
        '-Displays the answer.

        'Local variable/s
        Dim CapFirst As Boolean

        CapFirst = False
        DecksCardsShow(CardsInfo, PictureBoxHiliteText, QuizFontx, QuizFontsize, EnumDecksCardsMode.Quiz, CardsInfo.Listid, CardsDatas(CardsDatasx), CapFirst)
        ButShow.Enabled = False
        ButWrong.Enabled = True
        ButRight.Enabled = True
        QuizShowing = True

    End Sub

    Private Sub SpeechReference(Refx As Integer, Wait As Boolean)
        '-Speak the full reference.

        'Local variable/s
        Dim Text As String

        ' Refs starting with a book number 1 to 3 are spoken as an ordinal; Substring(2) drops
        ' that digit and the character after it from the full format.
        Select Case TextData.Verses(Refx).Ref.Substring(0, 1)
            Case = "1"                                      '1st
                Text = "First " & RefxFormat(Refx, 0, EnumRefStyle.Full).Substring(2)
            Case = "2"                                      '2nd
                Text = "Second " & RefxFormat(Refx, 0, EnumRefStyle.Full).Substring(2)
            Case = "3"                                      '3rd
                Text = "Third " & RefxFormat(Refx, 0, EnumRefStyle.Full).Substring(2)
            Case Else
                Text = RefxFormat(Refx, 0, EnumRefStyle.Full)
        End Select

        'We replace : with spaces to get a better flow.
        Text = Text.Replace(":", " ")
        SpeechSpeak(Speech, Text, Wait)

    End Sub

    Private Sub UpdateStats()

        'Local variable/s
        Dim Completed As Integer
        Dim Remaining As Integer
        Dim Incorrect As Integer
        Dim Total As Integer

        LabTotal.Text = CardsInfo.Max

        Completed = CardsInfo.DoneRightCount + CardsInfo.DoneWrongCount
        Remaining = CardsInfo.Max - Completed
        LabRemaining.Text = Remaining.ToString
        LabCompleted.Text = Completed.ToString
        ProCompleted.Value = Completed

        ' Misses and cards finished after a miss both count as incorrect.
        Incorrect = CardsInfo.MissedCount + CardsInfo.DoneWrongCount
        Total = Incorrect + CardsInfo.DoneRightCount

        LabCorrect.Text = CardsInfo.DoneRightCount.ToString
        LabIncorrect.Text = Incorrect
        ' E.g. 6 right and 2 incorrect give 75.00; DivByZero covers the zero total before any
        ' answer.
        LabPercent.Text = (100 * DivByZero(CardsInfo.DoneRightCount, Total)).ToString("##0.00")

        Refresh()

    End Sub

    Private Sub UpdateTime(CalculateFlag As Boolean)
        '-Updates the time on the timer.

        'Local variable/s
        Dim ts As TimeSpan
        Dim TotalMinutes As Single
        Dim WordsPerMinute As Single
        Dim Remaining As Integer
        Dim FinishMinutes As Single

        ts = SessionStopwatch.Elapsed
        LabTime.Text = (ts.Hours * 60 + ts.Minutes).ToString("###0") & ":" & ts.Seconds.ToString("00")

        ' TmrStats ticks each second, so outside forced updates the rate is recomputed when the
        ' seconds end in 0, about every 10 seconds.
        If CalculateFlag = True Or LabTime.Text.Substring(LabTime.Text.Length - 1) = "0" Then

            TotalMinutes = (ts.Hours * 60 + ts.Minutes) + (ts.Seconds / 60)

            If TotalMinutes > 0 Then
                WordsPerMinute = SessionWords / TotalMinutes
                ' A zero rate would make the finish estimate divide by zero, so the labels keep
                ' their last values.
                If WordsPerMinute > 0 Then
                    LabPerminute.Text = WordsPerMinute.ToString("##0.00")
                    Remaining = CardsInfo.Max - CardsInfo.DoneRightCount - CardsInfo.DoneWrongCount
                    ' E.g. 40 cards left at 2.5 per minute puts the finish 16 minutes from now.
                    FinishMinutes = Remaining / WordsPerMinute
                    ' "hh" is a 12-hour clock with no AM/PM marker.
                    LabFinish.Text = Date.Now.AddMinutes(FinishMinutes).ToString("hh:mm", System.Globalization.DateTimeFormatInfo.InvariantInfo)
                End If
            End If

        End If

    End Sub

    Private Sub UpdateBulb(Value As Boolean)

        ' -CInt(True) is 1 in VB, so the key is "Bulb1" when lit and "Bulb0" when off.
        PicBulb.Image = ImageListGetImage(FrmBitmaps.Iml32x32, "Bulb" & (-CInt(Value)).ToString)

        If Value = True Then
            TmrBulb.Start()
        Else
            TmrBulb.Stop()
        End If
    End Sub

    Private Sub PictureBoxHiliteText_ShowText(StartPosition As FormStartPosition, Location As Point, Refx As Integer) Handles PictureBoxHiliteText.ShowText
        '-Looks up the word or phrase.

        With FrmTextLookup
            .StartPosition = StartPosition
            .Location = Location
            .PublicRefx = Refx
            .Owner = PictureBoxHiliteText.ParentForm
            .Show()
            .Activate()
        End With

    End Sub
End Class
