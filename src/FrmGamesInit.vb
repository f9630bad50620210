''' <summary>
''' Pre-game options dialog. On load it sets up a range picker, a speed list and a crush-objective
''' list, and shows each group according to PublicTool, so PublicTool must be set before the form
''' loads. It restores speed and timer minutes from settings slot 0. OK writes those two values back
''' and saves the settings file.
''' </summary>
Friend Class FrmGamesInit
    Public PublicTool As EnumTool

    Private Sub FrmGamesInit_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' When DialogResult is Abort the close is cancelled and the dialog stays open; any other
        ' result closes it normally.
        If DialogResult = DialogResult.Abort Then e.Cancel = True
    End Sub

    Private Sub FrmGamesInit_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Call FrmInit(Me, Nothing, "", PanBar, New Button() {ButExOk, ButExCancel})

        GbxRange.Visible = True
        GbxCrush.Visible = PublicTool = EnumTool.GamesCrush

        With Range1
            .ShowBreakdown = True
            ' ForceBreakdownMode swaps between showing the from-to breakdown and showing chapters,
            ' so exactly one of the two is offered.
            .ShowBreakdownFromTo = ForceBreakdownMode
            .ShowChapters = Not ForceBreakdownMode
            .ShowChaptersMulti = True
            .ShowCustom = True
            Select Case PublicTool
                ' The chapter-ID game gets no custom-verses option; every other tool does.
                Case EnumTool.GamesChapterid
                Case Else
                    .ShowCustomVerses = True
            End Select
            .ShowRangeFilter = True

            .Save = True
            .dx = RangeFromSettings(EnumSettingsRangeFileType.Main)
            ' Initialize runs after all Show flags and dx are assigned, so it sees the final
            ' configuration.
            .Initialize()
        End With

        CenterToScreen()

        '4. Speed listview
        LsvColAdd(LsvExSpeed, "", "", 0, HorizontalAlignment.Left, "", False)
        LsvColWidth(LsvExSpeed, 0, False)

        ' Items sit at indexes 0 to 4, and the stored speed is the index, so "Level 1" is stored
        ' as 0.
        For intCounter As Integer = 1 To 5
            With LsvItemAdd(LsvExSpeed, False, "")
                .Text = "Level " & intCounter.ToString()
            End With
        Next

        With LsvExSpeed
            .HeaderStyle = ColumnHeaderStyle.None
            .HideSelection = False
            .FullRowSelect = True
            .CheckboxFromSelected = True
            .CheckboxStyle = ListViewEx.EnumCheckboxStyle.Radio
            .CheckBoxes = True

            .Initialized = True
        End With

        ' The saved speed is used directly as an item index and must be within 0 to 4.
        LsvExSpeed.Items(SettingsLocal(0, EnumSettingsLocal.GamesSpeed).Int).Checked = True

        GbxSpeed.Visible = PublicTool = EnumTool.GamesCatchem Or PublicTool = EnumTool.GamesCrush

        '5. Crush objective
        LsvColAdd(LsvExCrush, "", "", 0, HorizontalAlignment.Left, "", False)
        LsvColWidth(LsvExCrush, 0, True)

        ' One item per enum value; Tag keeps the value so it can be read back independently of the
        ' display text.
        For Each QuizGamesCrushOption As EnumGamesCrushOption In [Enum].GetValues(GetType(EnumGamesCrushOption))
            With LsvItemAdd(LsvExCrush, False, "")
                Select Case QuizGamesCrushOption
                    Case EnumGamesCrushOption.VerseBeginning : .Text = "Verse Beginnings"
                    Case EnumGamesCrushOption.VerseChapterId : .Text = "Verse Chapter ID"
                    Case EnumGamesCrushOption.OnceUsedChapterId : .Text = "Word Chapter ID"
                End Select
                .Tag = QuizGamesCrushOption
            End With
        Next

        With LsvExCrush
            .HeaderStyle = ColumnHeaderStyle.None
            .HideSelection = False
            .FullRowSelect = True
            .CheckboxFromSelected = True
            .CheckboxStyle = ListViewEx.EnumCheckboxStyle.Radio
            .CheckBoxes = True

            .Initialized = True
        End With

        ' The first objective is preselected; the objective is not saved in the settings.
        LsvExCrush.Items(0).Checked = True

        UpdTimerMinutes.Value = SettingsLocal(0, EnumSettingsLocal.GamesTimerMinutes).Int
    End Sub

    Private Sub ButExOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButExOk.Click
        SettingsLocal(0, EnumSettingsLocal.GamesTimerMinutes).Int = UpdTimerMinutes.Value
        ' CheckedItems(0) expects one checked item, as set during load.
        SettingsLocal(0, EnumSettingsLocal.GamesSpeed).Int = LsvExSpeed.CheckedItems(0).Index

        Call SettingsSave(0, SettingsLocalFile, SettingsLocal)
    End Sub

End Class
