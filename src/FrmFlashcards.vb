Imports System.Globalization

''' <summary>
''' Quiz window over one card file. NewEntry picks cards, ShowEntry shows them, and ButRight_Click
''' or ButWrong_Click marks them, each mark saved straight to PublicFile.
''' </summary>
Friend Class FrmFlashcards

    'Form Locals --->
    Public PublicFile As String                             'Filename to read
    Public PublicTitle As String                            'Passed file's title used to load form
    Public PublicOrder As EnumCardsOrder                    'Original/Random display order

    Private Showing As Boolean                              'Used to run Quiz as True
    Private SessionWords As Integer                         'Number of words per this session
    Private SessionStopwatch As New Stopwatch               'Elapsed time of this session

    Private BulbTimerTickSecondsMax As Integer              'Used to count the number of seconds counted as walked away
    Private BulbTimerTickSecondsCount As Integer            'Used to count the running total of seconds walked away

    ''' <summary>
    ''' Starts at -1 so the first Original-order step in NewEntry lands on index 0.
    ''' </summary>
    Private QuizCardDatax As Integer = -1                      'Current PublicData index showing
    Private QuizShowing As Boolean                          'True if Answer is showing
    ''' <summary>
    ''' Load sets 0 when SettingsLocal(0, 11) is on and 1 otherwise, and the value is passed
    ''' unchanged to FlashcardsShow.
    ''' </summary>
    Private QuizFontx As Integer                            'Random font index showing,=0 if not random

    Private CardsInfo As StructFlashcardsInfo               'Holds the info details as a structure object
    Private CardsData() As StructFlashcardsData             'Holds the data records as an array of structures objects

    Private Speech As System.Speech.Synthesis.SpeechSynthesizer 'Voice for speech to use
    Private LastRefxs As List(Of Integer) = New List(Of Integer)  'Keeps track of verse references used in a given sort option
    '<--- Form Locals

    '<--- Local Forms (Created "just in time")
    Private FrmTextLookup As New FrmText
    '<--- Local Forms (Created "just in time")

    Private Sub FrmFlashcards_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed

        Me.Dispose()
        CardsShowing = False  'Flag that Flashcards not showing

    End Sub

    Private Sub FrmFlashcards_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown

        'Exit if record empty or no selected item
        If LsvEntry.Items.Count = 0 OrElse LsvEntry.SelectedItems.Count = 0 Then Exit Sub

        Select Case e.KeyCode
            Case Keys.Enter
                ' With SettingsLocal(0, 10) on, Enter alternates: the first press reveals the
                ' answer and the second marks it right. Showing records which press comes next.
                If Showing Or Not SettingsLocal(0, 10).Bool Then
                    ' Button.Enabled reads False while PanButtons is disabled by Pause, so Enter
                    ' marks nothing while paused.
                    If ButRight.Enabled Then
                        ButRight_Click(Nothing, Nothing)  'Handles Right and completes
                        Showing = False                   'Don't show --- 2
                    End If

                Else
                    ShowAnswer()                      'Show answer --- 1 
                    Showing = True                    'Show         --- 1         

                End If

            Case Keys.ShiftKey
                ' Like Enter, Shift marks nothing while Wrong is disabled (paused) or hidden (random mode).
                If ButWrong.Enabled And ButWrong.Visible Then ButWrong_Click(Nothing, Nothing) 'Handle Wrong

            Case Keys.Back
                ' The new selection shows that row through SelectedIndexChanged, which acts only
                ' while the list is enabled. On the first row Backspace does nothing.
                If LsvEntry.SelectedItems(0).Index > 0 Then LsvEntry.Items(LsvEntry.SelectedItems(0).Index - 1).Selected = True

        End Select

        ' Reached only with a selected row. KeyPreview lets the form see keys first, and this
        ' stops the focused control from also acting on them.
        e.Handled = True

    End Sub

    Private Sub FrmFlashcards_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'Initialize Form --->
        FrmInit(Me, My.Resources.Tool_Cards_64, "Flashcards")

        'Initialize Speech --->
        Speech = New System.Speech.Synthesis.SpeechSynthesizer
        SpeechInit(Speech, SettingsGlobal(0, 25).Int, SettingsGlobal(0, 26).Int)

        '================================================================================================================================================

        'Load images
        ButShow.Image = ImageListGetImage(FrmBitmaps.Iml32x32, "QuizShow")
        ButRight.Image = ImageListGetImage(FrmBitmaps.Iml32x32, "QuizRight")
        ButWrong.Image = ImageListGetImage(FrmBitmaps.Iml32x32, "QuizWrong")

        ButStopwatchStart.Image = ImageListGetImage(FrmBitmaps.Iml16x16, "SspStart")
        ButStopwatchPause.Image = ImageListGetImage(FrmBitmaps.Iml16x16, "SspPause")

        '================================================================================================================================================

        LsvEntry.SmallImageList = FrmBitmaps.Iml16x16

        ' ShowEntry reads this column by its key "Entry", and UpdateHistory writes the next column
        ' by index 1, so both the key and the column order must stay.
        LsvColAdd(LsvEntry, "Entry", "Entry", 0)

        LsvColAdd(LsvEntry, "QuizWrong", "", 40, HorizontalAlignment.Center, "QuizWrong")

        LsvColWidth(LsvEntry, 0, True)

        '================================================================================================================================================

        'Read records here
        CardsInfo = FlashcardsFileInfoRead(PublicFile)
        ' Both reads must finish before ProCompleted.Maximum is set and UpdateStats runs, since
        ' the bar's Value is checked against Maximum.
        CardsData = FlashcardsFileDataRead(PublicFile)

        '================================================================================================================================================

        'Initialize stats        
        ProCompleted.Maximum = CardsInfo.Max

        '================================================================================================================================================

        'Initialize bulb timer
        TmrBulb.Stop()
        UpdateBulb(False)

        'Start quiz randomly if settings says
        If SettingsLocal(0, 11).Bool Then

            QuizFontx = 0                                     'Set random quiz font = 0
            ' In this mode only Right is answered, by button, Enter or bulb click, so it takes the
            ' Show slot and Show and Wrong are hidden.
            ButRight.Left = ButShow.Left                      'Move ButRight back to ButShow position
            ButShow.Visible = False                           'Hide ButShow
            ButWrong.Visible = False                          'Hide ButWrong
            ButTimerStart.Visible = True                      'Show ButTimerStart
            BulbTimerTickSecondsMax = 10                      'Ten seconds
            TmrBulb.Interval = 1000                           '1 second ticks

        Else
            QuizFontx = 1                                         'Set random quiz font = 1 (default)
            ' One second more than the setting, so a setting of 0 still gives a 1000 ms interval
            ' and a setting of 4 gives 5000 ms.
            TmrBulb.Interval = (SettingsLocal(0, 7).Int + 1) * 1000  'Set bulb at default setting users wants

        End If

        'Set stats labels as running
        UpdateStats()

        'Flag that Flashcards is now showing 
        CardsShowing = True

    End Sub

    Private Sub TmrBulb_Tick(sender As Object, e As EventArgs) Handles TmrBulb.Tick

        Select Case OrgCodex
            Case EnumOrgcodex.SYSAFEN
                'Count while staring --->
                BulbTimerTickSecondsCount += 1
                LabBulbCountdown.Text = BulbTimerTickSecondsMax - BulbTimerTickSecondsCount.ToString
                ' With Max 10 and 1000 ms ticks the label counts 9 down to 0 and the bulb turns
                ' off after ten seconds.
                If BulbTimerTickSecondsCount = BulbTimerTickSecondsMax Then
                    TmrBulb.Stop()
                    UpdateBulb(False)
                End If

            Case Else
                If SettingsGlobal(0, 14).Bool Then SoundPlay(SettingsGlobal(0, 20).Str, AudioPlayMode.Background)
                ' The bulb goes off after one interval, and ShowEntry lights it again for the next
                ' card.
                UpdateBulb(False)

        End Select

    End Sub

    Private Sub TmrStats_Tick(sender As Object, e As EventArgs) Handles TmrStats.Tick

        'Update time according to timer
        UpdateTime(False)

    End Sub

    ''' <summary>
    ''' The list is disabled while paused and during selections made in code, so only a user's click
    ''' while running shows an entry here.
    ''' </summary>
    Private Sub LsvEntry_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LsvEntry.SelectedIndexChanged

        'If a item is enabled, brand new must be clicked on in order to display a entry to learn
        If LsvEntry.SelectedItems.Count = 1 And LsvEntry.Enabled Then ShowEntry(LsvEntry.SelectedItems(0).Index, True)

    End Sub

    Private Sub ButShow_Click(sender As Object, e As EventArgs) Handles ButShow.Click

        'Show entry to learn
        LabEntry.Visible = True
        ShowAnswer()

    End Sub

    Private Sub ButWrong_Click(sender As Object, e As EventArgs) Handles ButWrong.Click

        Dim MoreChapters As Boolean = (LsvEntry.SelectedItems(0).Index <> LsvEntry.Items.Count - 1)
        ' Shown rises once per card: only when marking the newest row, and only while the card is
        ' neither missed nor done. Marking an older row reached with Backspace never counts, so
        ' Shown - Missed stays the correct total.
        If MoreChapters = False And CardsData(QuizCardDatax).Missed = 0 And Not CardsData(QuizCardDatax).Done Then CardsInfo.Shown += 1

        'Decrement current record done count if done
        If CardsData(QuizCardDatax).Done Then

            ' Keeps CardsInfo.Done equal to the number of records flagged Done. UpdateStats and
            ' the completion test in ButRight_Click both rely on it.
            CardsInfo.Done -= 1                                 'Decrease the total record done count
            CardsData(QuizCardDatax).Done = False               'Flag current record as not completed

        End If

        'Increment the current missed counts
        If CardsData(QuizCardDatax).Missed = 0 Then CardsInfo.Missed += 1

        ' CardsInfo.Missed counts distinct cards and only rises on the first miss, while this
        ' per-card count keeps every miss. A card missed three times adds 1 there and 3 here.
        CardsData(QuizCardDatax).Missed += 1
        UpdateHistory(LsvEntry.SelectedItems(0), QuizCardDatax)          'Add this attempt to history (including done) 
        ' Every answer is saved at once, so progress survives closing the window mid-session.
        FlashcardsFileInfoWrite(PublicFile, CardsInfo, False)                         'Save values        
        FlashcardsFileDataWrite(PublicFile, CardsData, QuizCardDatax, False)          'Save values
        UpdateStats()                                       'Update stats progress bars

        NextEntry()

    End Sub

    Private Sub ButRight_Click(sender As Object, e As EventArgs) Handles ButRight.Click

        Dim MoreChapters As Boolean = (LsvEntry.SelectedItems(0).Index <> LsvEntry.Items.Count - 1)
        If MoreChapters = False And CardsData(QuizCardDatax).Missed = 0 And CardsData(QuizCardDatax).Done = False Then CardsInfo.Shown += 1

        'Increment current record done count if not already done
        If CardsData(QuizCardDatax).Done = False Then

            CardsInfo.Done += 1                                 'Increase the total record count correct
            CardsData(QuizCardDatax).Done = True                'Set record to done

        End If

        UpdateHistory(LsvEntry.SelectedItems(0), QuizCardDatax)                 'Add this attempt to history (including done) 
        FlashcardsFileInfoWrite(PublicFile, CardsInfo, False)                             'Save values        
        FlashcardsFileDataWrite(PublicFile, CardsData, QuizCardDatax, False)              'Save values

        ' Only right answers count, so the pace and the finish estimate measure cards completed,
        ' not cards attempted.
        SessionWords += 1                                       'Update worder per minute word count
        UpdateStats()                                           'Update number based stats labels
        UpdateTime(True)                                        'Calculate stats text boxes

        'If finished ask if wanted to restart (check for 100% done)
        If CardsInfo.Done = CardsInfo.Max Then
            SessionStopwatch.Stop()
            TmrStats.Enabled = False
            TmrBulb.Enabled = False

            'Count total missed, set missed to zero, and set to not done
            Dim Missed As Integer
            ' Missed cards are set back to not Done so a review round picks only them, since
            ' NewEntry skips Done cards. The loop assumes CardsData holds at least Max records.
            ' For example, Max 20 with 3 missed leaves Done at 17 and a three-card review.
            For Datax = 0 To CardsInfo.Max - 1

                If CardsData(Datax).Missed > 0 Then

                    CardsData(Datax).Missed = 0
                    CardsData(Datax).Done = False
                    Missed += 1

                End If

            Next
            CardsInfo.Missed = 0                            'Clear missed total
            CardsInfo.Done -= Missed                        'Unmark those that needed review as done

            'Save changes
            FlashcardsFileInfoWrite(PublicFile, CardsInfo, False)
            ' No single card index is passed here, as the loop above may have changed many
            ' records.
            FlashcardsFileDataWrite(PublicFile, CardsData)

            If Missed > 0 Then

                If MessageBox.Show("You have finished quizzing over the current range.  Would you like to review the ones you missed?",
                               ProgTitle(), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then


                    ' The reviewed cards have Missed 0 and Done False again, so marking them adds
                    ' to Shown a second time. Taking Missed off first keeps each card counted
                    ' once.
                    CardsInfo.Shown = CardsInfo.Shown - Missed        'Decrement Shown by Missed
                    FlashcardsFileInfoWrite(PublicFile, CardsInfo, False)

                    LsvEntry.Items.Clear()
                    UpdateStats()                                     'Update stats labels
                    NewEntry()                                        'Show new entry

                    SessionStopwatch.Start()
                    TmrStats.Enabled = True
                    ButTimerStart.Enabled = True
                    ButTimerStart.Visible = True
                    LabBulbCountdown.Visible = False
                    ' Keeps the form open for the review round and skips the Close below.
                    Exit Sub                                            'Keep form open and exit
                End If

            Else
                MessageBox.Show("Done!", ProgTitle(), MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

            Me.Close()                                       'Close this flashcards

        Else
            NextEntry()                                         'Show next entry

        End If

        'Reset countdown
        ButTimerStart.Enabled = True
        ButTimerStart.Visible = True
        LabBulbCountdown.Visible = False

    End Sub

    Private Sub PicBulb_Click(sender As Object, e As EventArgs) Handles PicBulb.Click

        ' ButRight_Click reads SelectedItems(0), so it is only called with a selected row. It is
        ' also only called in the random mode, where the bulb stands for Right.
        If SettingsLocal(0, 11).Bool And LsvEntry.SelectedItems.Count > 0 Then Me.ButRight_Click(Nothing, Nothing)

    End Sub

    Private Sub ButTimerStart_Click(sender As Object, e As EventArgs) Handles ButTimerStart.Click

        LabBulbCountdown.Text = BulbTimerTickSecondsMax.ToString           'Set timer maximum count
        BulbTimerTickSecondsCount = 0                                      'Clear timer count
        UpdateBulb(True)                                                   'Start timer
        ButTimerStart.Enabled = False                                      'Disable 
        ButTimerStart.Visible = False                                      'Hide
        Select Case OrgCodex
            Case EnumOrgcodex.SYSAFEN
                LabBulbCountdown.Visible = True                                 'Show next to bulb

        End Select

    End Sub

    Private Sub ButStopwatchStart_Click(sender As Object, e As EventArgs) Handles ButStopwatchStart.Click

        ' Only the first Start creates a card. A Start after Pause resumes the card already
        ' showing.
        If LsvEntry.Items.Count = 0 Then NewEntry()         'Show new entry
        LsvEntry.Enabled = True                             'Enable clicks
        PanButtons.Enabled = True                           'Enable buttons
        ButStopwatchStart.Enabled = False                   'Disable button so it cannot be clicked
        ButStopwatchPause.Enabled = True                    'Enable pause button

        SessionStopwatch.Start()
        ButTimerStart.Enabled = True                        'Enable timer
        ButTimerStart.Visible = True                        'Show timer
        LabBulbCountdown.Visible = False                    'Keep countdown hidden

    End Sub

    Private Sub ButStopwatchPause_Click(sender As Object, e As EventArgs) Handles ButStopwatchPause.Click

        ' While the list is disabled, row clicks do not reach ShowEntry. Disabling PanButtons also
        ' disables its three buttons.
        LsvEntry.Enabled = False                            'Disable clicks  
        PanButtons.Enabled = False
        ButStopwatchStart.Enabled = True                    'Enable start button
        ButStopwatchPause.Enabled = False                   'Disable pause button                  

        SessionStopwatch.Stop()

    End Sub

    ''' <summary>
    ''' Font.Size is a Single and is rounded, half to even, when returned as Integer, so 10.5
    ''' becomes 10.
    ''' </summary>
    Private Function QuizFontsize() As Integer

        'If (randomly choose), use default in order to choose
        QuizFontsize = If(SettingsLocal(0, 11).Bool, 25, SettingsFonts(0, 1).Font.Size)

    End Function

    Private Sub NextEntry()

        'If at the end, show a new entry, otherwise show the next one
        If LsvEntry.SelectedItems(0).Index = LsvEntry.Items.Count - 1 Then
            NewEntry()
        Else
            ' This jumps to the newest row, not the row after the current one, so after stepping
            ' back with Backspace, marking returns the learner to where the quiz had reached.
            ShowEntry(LsvEntry.Items.Count - 1, False)
        End If

    End Sub

    Private Sub NewEntry()

        Dim Retries As Integer
        Dim Color As Color
        Dim ListItem As ListViewItem

        ' Callers must leave at least one card not Done, or this inner loop never exits. ButRight
        ' checks Done = Max before NextEntry, and ButWrong always leaves the current card not
        ' Done.
        Do 'Find a card not completed ---> 
            Do

                Select Case PublicOrder
                    Case EnumCardsOrder.Original
                        'Start from beginning in order to continute descending search
                        QuizCardDatax += 1
                        If QuizCardDatax > CardsData.GetUpperBound(0) Then QuizCardDatax = 0

                    Case EnumCardsOrder.Random
                        'Choose random card
                        QuizCardDatax = RandomGet(0, CardsInfo.Max - 1)

                End Select

                'Loop if card ---> 
                'Already flagged as completed
                If CardsData(QuizCardDatax).Done Then Continue Do
                Exit Do

            Loop 'Find a card not completed <--- 

            'Make sure verse references not used yet --->
            Dim NotInUse As Boolean = True

            If LastRefxs.Count > 0 Then

                For Each Location As StructLocation In CardsData(QuizCardDatax).Locations

                    If Location.Refx > 0 Then

                        'Check if in use
                        If LastRefxs.Contains(Location.Refx) Then

                            'Not allowed to use since in use
                            NotInUse = False

                        End If

                    End If

                Next Location

            End If

            'Exit loop if not in use or after 25 retries, otherwise retry
            If NotInUse Or Retries = 25 Then Exit Do
            Retries += 1 'Last resort

        Loop

        'Start new list of verse refs not to use for the next one
        LastRefxs = New List(Of Integer)

        'Save verse refs for next time
        For Each Location As StructLocation In CardsData(QuizCardDatax).Locations

            LastRefxs.Add(Location.Refx)

        Next

        'Add missed card back into listview if missed
        If CardsData(QuizCardDatax).Missed Then LsvRemove(LsvEntry, CardsData(QuizCardDatax).Text)

        'Alternate the color for same word entries
        Select Case CardsData(QuizCardDatax).Occurs
            Case 1, 2
                Color = SettingsColors(0, CardsData(QuizCardDatax).Occurs).Color
            Case Else
                Color = Drawing.Color.Black
        End Select

        'Load current card title into listview    
        ListItem = LsvItemAdd(LsvEntry, False)
        With ListItem
            .Text = CardsData(QuizCardDatax).Text
            ' The tag holds the CardsData index as text and ShowEntry reads it back with Val, so
            ' each row keeps its card when rows are removed or revisited.
            .Tag = QuizCardDatax.ToString
            LsvEntry.EnsureVisible(.Index)
            ShowEntry(.Index, False)
        End With

        'Move focus
        LsvEntry.Focus()

        'Add new item to history
        UpdateHistory(ListItem, QuizCardDatax)              'Add this new attempt to history

    End Sub

    Private Sub ShowEntry(Index As Integer, Clicked As Boolean)

        'Select the new item
        LsvEntry.Enabled = False                 'Turn off so triggered selection not reached
        ' SelectedIndexChanged only calls ShowEntry while the list is enabled, so without the
        ' Enabled toggle around this selection ShowEntry would call itself again.
        LsvEntry.Items(Index).Selected = True
        LsvEntry.Enabled = True

        'Clear highlight
        PictureBoxHiliteText.Clear()

        'Turn off bulb and timer
        UpdateBulb(False)

        'Exit if no selected items been clicked
        If LsvEntry.SelectedItems.Count = 0 Then Exit Sub

        'Get core quiz variables
        QuizCardDatax = Val(LsvEntry.SelectedItems(0).Tag)        'Holds the PublicData index for the current card

        'Display card title to study --->
        With LabEntry

            'Set visible/invisible
            'If settings say full at start then hide
            .Visible = If(SettingsGlobal(0, 24).Bool And SettingsLocal(0, 9).Bool, False, True)

            'Assign color schemes
            If CardsData(QuizCardDatax).Missed > 0 Then
                .BackColor = Color.Red
                .ForeColor = Color.White
            Else
                .BackColor = Me.BackColor
                .ForeColor = Color.Black
            End If

            'Assign text
            .Text = LsvEntry.Items(Index).SubItems("Entry").Text
            If CardsInfo.Listid = EnumListid.Verse And SettingsLocal(0, 12).Bool Then

                If Verse(CardsData(QuizCardDatax).Locations(0).Refx).Prompt <> "" And Verse(CardsData(QuizCardDatax).Locations(0).Refx).Memory = EnumRangeFilter.Memory Then
                    .Text &= ", " & Verse(CardsData(QuizCardDatax).Locations(0).Refx).Prompt
                End If

            End If

            'For conserving space (if necessary) resize font as required 
            Dim FontSize As Single = 40
            ' Random mode with prompts uses 30, dropping to 20 when the prompt has more than seven
            ' words. Otherwise the size stays 40.
            If SettingsLocal(0, 11).Bool And SettingsLocal(0, 12).Bool Then
                'And the reference can be very long as well
                FontSize = 30
                Dim Words As Integer = StringWordCount(Verse(CardsData(QuizCardDatax).Locations(0).Refx).Prompt)
                If Words > 7 Then FontSize = 20

            End If
            .Font = New Font(.Font.Name, FontSize)

            .Tag = LabEntry.Text  'Save for saving as list parent
            .Refresh()

        End With
        '<--- Display card title to study

        If SettingsGlobal(0, 24).Bool Then

            'Read entry to user --->
            Select Case CardsInfo.Listid

                Case EnumListid.Keywords1, EnumListid.Keywords2, EnumListid.Keywords3, EnumListid.Keywords, EnumListid.WordPhrase2, EnumListid.WordPhrase3, EnumListid.Phrases
                    SpeechSayWord(Speech, CardsData(QuizCardDatax).Locations(0).Refx, CardsData(QuizCardDatax).Locations(0).Wpos, 0, CardsData(QuizCardDatax).Text, True)

                Case EnumListid.BackToBacks, EnumListid.Parentheticals, EnumListid.Alliterations, EnumListid.Verse
                    SpeechReference(CardsData(QuizCardDatax).Locations(0).Refx, True)

            End Select
            '<--- Read entry to user

        End If

        'Set default
        QuizShowing = False

        'Set to show/not show answer depending on Quiz Mode
        If SettingsLocal(0, 10).Bool And Not SettingsLocal(0, 11).Bool Then

            'ShowEntry 1 Of 3
            'Do not show answer, focus on Show button
            Showing = False                                'The next Enter reveals this card
            ButRight.Enabled = False
            ButWrong.Enabled = False
            ButShow.Enabled = True
            ButShow.Focus()

        Else
            'ShowEntry 2 Of 3
            ShowAnswer()

        End If

        'Finally update stats as current status
        UpdateStats()
        ' Lights the bulb for every card except in random mode, where the Begin button starts it.
        UpdateBulb(Not SettingsLocal(0, 11).Bool)

    End Sub

    Private Sub ShowAnswer()

        'ShowEntry 3 Of 3
        FlashcardsShow(CardsInfo, PictureBoxHiliteText, QuizFontx, QuizFontsize, EnumFlashcardsMode.Quiz, CardsInfo.Listid, CardsData(QuizCardDatax), False)

        'Enable/disable buttons
        ButShow.Enabled = False
        ButWrong.Enabled = True
        ButRight.Enabled = True
        QuizShowing = True

    End Sub

    Private Sub SpeechReference(Refx As Integer, Wait As Boolean)

        Dim Reference As String

        'To make the reference more user friendly, say English equivalents
        Select Case Verse(Refx).Ref.Substring(0, 1)

            ' Substring(2) drops the first two characters, which presumes the full format starts
            ' with the same digit as Ref followed by one separator.
            Case "1"
                Reference = "First " & RefxFormat(Refx, 0, EnumRefStyle.Full).Substring(2)

            Case "2"
                Reference = "Second " & RefxFormat(Refx, 0, EnumRefStyle.Full).Substring(2)

            Case "3"
                Reference = "Third " & RefxFormat(Refx, 0, EnumRefStyle.Full).Substring(2)

            Case Else
                Reference = RefxFormat(Refx, 0, EnumRefStyle.Full)

        End Select

        Reference = Reference.Replace(":", " ")                        'Removes a problem with the speech engine
        SpeechSpeak(Speech, Reference, Wait)

    End Sub

    Private Sub UpdateStats()

        'Update current total running progress statistics bars   

        LabTotal.Text = CardsInfo.Max                            'Total word count
        Dim Remaining As Integer = CardsInfo.Max - CardsInfo.Done
        LabRemaining.Text = Remaining.ToString                                    'Remaining
        LabCompleted.Text = CardsInfo.Done.ToString              'Total finished so far
        ' ProgressBar.Value throws if it falls outside 0 to Maximum, so Done must stay between 0
        ' and CardsInfo.Max.
        ProCompleted.Value = CardsInfo.Done                      'Completed
        LabCorrect.Text = (CardsInfo.Shown - CardsInfo.Missed).ToString       'Total correct finished
        LabIncorrect.Text = CardsInfo.Missed                     'Total missed    
        ' For example, Shown 20 and Missed 3 gives 17 correct and 85.00.
        LabPercent.Text = (100 * DivByZero(CardsInfo.Shown - CardsInfo.Missed, CardsInfo.Shown)).ToString("##0.00")         'Total percent correct
        'LabPerminute See UpdateTime()

        Me.Refresh()

    End Sub

    Private Sub UpdateTime(CalculateFlag As Boolean)
        Dim Words As Integer
        Dim Elapsed As TimeSpan

        'Update current session time and words per minute statistics
        Elapsed = SessionStopwatch.Elapsed                      'Timespan for printing elapsed time 
        ' Minutes is the 0 to 59 part of the span, so Hours is added back in, here and in the pace
        ' below.
        LabTime.Text = ((Elapsed.Hours * 60) + Elapsed.Minutes).ToString("###0") & ":" & Elapsed.Seconds.ToString("00")
        ' TmrStats ticks every second, so between answers the pace is recalculated only when the
        ' seconds end in 0, that is every ten seconds.
        If CalculateFlag Or LabTime.Text.Substring(LabTime.Text.Length - 1) = "0" Then

            ' For example, 1 h 2 min 30 s gives 62.5 minutes.
            Dim dmin As Single = CSng((Elapsed.Hours * 60) + Elapsed.Minutes + (Elapsed.Seconds / 60))
            If dmin > 0 Then

                'So not dividing by zero
                Words = SessionWords                         'Keeps track of how many words used since starting
                Dim PerMinute As Single = Words / dmin
                ' Until the first right answer the pace is 0. This check also keeps the division
                ' below from dividing by zero, and the labels keep their previous text.
                If PerMinute > 0 Then
                    LabPerminute.Text = PerMinute.ToString("##0.00")   'Words/min done so far this time

                    Dim Remaining As Integer = CardsInfo.Max - CardsInfo.Done
                    Dim Remainingd As Single = Remaining / PerMinute
                    ' For example, 17 cards left at 2.00 per minute puts the finish 8.5 minutes
                    ' from now. "hh" is the 12-hour clock with no AM/PM.
                    LabFinish.Text = DateTime.Now.AddMinutes(Remainingd).ToString("hh:mm", DateTimeFormatInfo.InvariantInfo) 'Estimated Remaining in min
                End If
                'End if DMin
            End If
            'End if label flag
        End If

    End Sub

    ''' <summary>
    ''' The image keys are Bulb1 and Bulb0: CInt(True) is -1 in VB, hence Math.Abs.
    ''' </summary>
    Private Sub UpdateBulb(Value As Boolean)

        'Set custom bulb
        PicBulb.Image = ImageListGetImage(FrmBitmaps.Iml32x32, "Bulb" & Math.Abs(CInt(Value)).ToString)

        If Value Then
            TmrBulb.Start()
        Else
            TmrBulb.Stop()
        End If

    End Sub

    ''' <summary>
    ''' SubItems(1) is the QuizWrong column added in Load. The "#,###" format leaves it blank for 0
    ''' and shows 1234 as 1,234.
    ''' </summary>
    Private Sub UpdateHistory(Item As ListViewItem, Rec As Integer)

        'Refresh current history
        Item.SubItems(1).Text = CardsData(Rec).Missed.ToString("#,###")

        'Refresh color coded quiz history
        Const Yes As Boolean = True
        ' Select Case True takes the first case that holds, so both Done cases must come before
        ' the plain missed case.
        Select Case Yes

            Case CardsData(Rec).Done And CardsData(Rec).Missed > 0
                Item.ImageIndex = ImageListGetIndex(Item.ImageList, "QuizRightMissed")

            Case CardsData(Rec).Done And CardsData(Rec).Missed = 0
                Item.ImageIndex = ImageListGetIndex(Item.ImageList, "QuizRight")

            Case CardsData(Rec).Missed > 0
                Item.ImageIndex = ImageListGetIndex(Item.ImageList, "QuizWrong")

            Case Else
                Item.ImageKey = -1

        End Select

    End Sub

    ''' <summary>
    ''' One lookup form is created with this form and reused for every lookup. Setting Owner keeps
    ''' it above this window and minimises it along with this window.
    ''' </summary>
    Private Sub PictureBoxHiliteText_ShowText(StartPosition As FormStartPosition, Location As Point, Refx As Integer) Handles PictureBoxHiliteText.ShowText

        'Show text definitions form --->
        With FrmTextLookup
            .StartPosition = StartPosition
            .Location = Location
            .PublicRefx = Refx
            .Owner = PictureBoxHiliteText.ParentForm
            .Show()
            .Activate()

        End With
        '<--- Show text definitions form

    End Sub

End Class
