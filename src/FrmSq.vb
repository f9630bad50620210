''' <summary>
''' Lists the questions for the text range chosen in CboTextx and shows one at a time, with its
''' answers marked in the verse text. Choosing a range saves that choice and reads the questions
''' into Sq. It then fills GrdSq with one row per element, in the same order, so a row index is used
''' directly as an index into Sq. Row entry, the Next and Show buttons, tab clicks, resizing and the
''' show-answer check box all lead to SqShow. SqShow draws the question on the quiz tab and then
''' either calls SqShowA to draw the answers or clears them.
''' </summary>
Public Class FrmSq

    Private Loaded As Boolean
    Private Sq() As ModSt.StructSq

    Private Sub FrmSq_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub

    Private Sub FrmSq_Load(sender As Object, e As EventArgs) Handles Me.Load

        Me.ButNext.Image = ModCommon.ImageListGetImage(FrmBitmaps.Iml16x16, "ChevronRight")
        Me.ButShow.Image = ModCommon.ImageListGetImage(FrmBitmaps.Iml16x16, "ShowAnswer")
        With Me.GrdSq
            .DefaultCellStyle.WrapMode = DataGridViewTriState.True
            .CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal
            ' The verse column uses a bold font at three quarters of the text font size, so a 16
            ' pt text font gives 12 pt here.
            Dim Font1 As Font = ModCommon.FontSet(ModSettings.SettingsFonts(0, ModSettings.EnumSettingsFonts.Text).Font.Name, ModSettings.SettingsFonts(0, ModSettings.EnumSettingsFonts.Text).Font.Size * 0.75, True, False, False)
            .ColumnCount = 2
            With .Columns(0)
                .Name = "Verse"
                ' The width scales with that font: at 12 pt it is 40 * (12 / 12) = 40, and at 15
                ' pt it is 50.
                .Width = 40 * (Font1.Size / 12)
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
                .DefaultCellStyle.Font = Font1
                .DefaultCellStyle.SelectionForeColor = ModSettings.SettingsColors(0, ModSettings.EnumSettingsColors.TextVerse).Color
                .DefaultCellStyle.ForeColor = ModSettings.SettingsColors(0, ModSettings.EnumSettingsColors.TextVerse).Color
            End With
            With .Columns(1)
                .Name = "Question"
                ' The question column takes the rest of the grid's client width as measured at
                ' load time; the Resize handler does not change it afterwards.
                .Width = GrdSq.ClientSize.Width - GrdSq.Columns(0).Width
                .DefaultCellStyle.Font = ModSettings.SettingsFonts(0, ModSettings.EnumSettingsFonts.TextBold).Font
                .DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopLeft
            End With
        End With
        ModSt.TextxPop(Nothing, Me.CboTextx, Nothing, ModMain.SettingsLocal(0, ModMain.EnumSettingsLocal.SqTextX).Int, 0, -1, False, True, True, False)

    End Sub

    Private Sub FrmSq_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        If Not Loaded Then
            ' Loaded is set before the box is checked, so if the stored flag differs from the
            ' current state, CheckedChanged runs its full body and sets ButShow.Enabled; it also
            ' writes the same flag back to the settings file.
            Loaded = True
            Me.ChkShowAnswer.Checked = ModMain.SettingsLocal(0, ModMain.EnumSettingsLocal.SqShowAnswerFlag).Bool
        End If
    End Sub

    Private Sub FrmSq_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Redraws the current question and answers after a resize, but only once the first paint
        ' has happened and a row exists.
        If Loaded AndAlso Me.GrdSq.SelectedRows.Count > 0 Then
            SqShow(Me.GrdSq.SelectedRows(0).Index, Me.ChkShowAnswer.Checked)
        End If
    End Sub

    Private Sub ButShow_Click(sender As Object, e As EventArgs) Handles ButShow.Click
        ' Acts on the selected row of the grid, and so do the other handlers that read
        ' SelectedRows(0); with an empty grid they do nothing.
        If Me.GrdSq.SelectedRows.Count > 0 Then SqShow(Me.GrdSq.SelectedRows(0).Index, True)
    End Sub

    Private Sub ButNext_Click(sender As Object, e As EventArgs) Handles ButNext.Click
        If Me.GrdSq.SelectedRows.Count = 0 Then Exit Sub
        Dim i As Integer = Me.GrdSq.SelectedRows(0).Index
        Me.GrdSq.ClearSelection()
        ' The selection wraps around, so with 5 rows, index 3 moves to 4 and index 4 goes back to
        ' 0.
        If i < Me.GrdSq.Rows.Count - 1 Then
            Me.GrdSq.Rows(i + 1).Selected = True
        Else
            Me.GrdSq.Rows(0).Selected = True
        End If
        ' Scrolls the grid so that the newly selected row is the top visible row.
        Me.GrdSq.FirstDisplayedScrollingRowIndex = Me.GrdSq.SelectedRows(0).Index
        SqShow(Me.GrdSq.SelectedRows(0).Index, Me.ChkShowAnswer.Checked)
    End Sub

    Private Sub TabSq_MouseClick(sender As Object, e As MouseEventArgs) Handles TabSq.MouseClick
        ' A range with no questions leaves the grid empty, with no row to show.
        If Me.GrdSq.SelectedRows.Count > 0 Then SqShow(Me.GrdSq.SelectedRows(0).Index, Me.ChkShowAnswer.Checked)
    End Sub

    Private Sub GrdSq_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles GrdSq.RowEnter
        SqShow(e.RowIndex, Me.ChkShowAnswer.Checked)
    End Sub

    Private Sub ChkShowAnswer_CheckedChanged(sender As Object, e As EventArgs) Handles ChkShowAnswer.CheckedChanged
        If Loaded Then
            ModMain.SettingsLocal(0, ModMain.EnumSettingsLocal.SqShowAnswerFlag).Bool = Me.ChkShowAnswer.Checked
            ModSettingsFile.SettingsSave(0, ModMain.SettingsLocalFile, ModMain.SettingsLocal)
            ' Show is needed only while answers are hidden, so it is enabled exactly when the box
            ' is unchecked.
            Me.ButShow.Enabled = Not Me.ChkShowAnswer.Checked
            ' Unchecking does not clear the answers already drawn; they stay until another row is
            ' shown.
            If Me.ChkShowAnswer.Checked And Me.GrdSq.SelectedRows.Count > 0 Then
                SqShow(Me.GrdSq.SelectedRows(0).Index, Me.ChkShowAnswer.Checked)
            End If
        End If
    End Sub

    Private Sub CboTextx_DrawItem(sender As Object, e As DrawItemEventArgs) Handles CboTextx.DrawItem
        ModSt.TextxCboDraw(sender, e)
    End Sub

    Private Sub CboTextx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboTextx.SelectedIndexChanged
        ModCommon.UpdateCursor(True, Cursors.WaitCursor)
        ModMain.SettingsLocal(0, ModMain.EnumSettingsLocal.SqTextX).Int = Me.CboTextx.SelectedIndex
        ModSettingsFile.SettingsSave(0, ModMain.SettingsLocalFile, ModMain.SettingsLocal)
        Me.GrdSq.Rows.Clear()
        Dim Item As MyListBoxItem = Me.CboTextx.SelectedItem
        ' The selected item's Tag holds the range key that ModSt.TextxToRange turns into the range
        ' to read.
        Dim Range As ModSt.StructRange = ModSt.TextxToRange(Item.Tag)
        ' Sq is assigned before the grid is filled, so any SqShow that runs while rows are added
        ' indexes the new array and not the previous one.
        Me.Sq = ModSt.SqDbread(Range)
        SqLoad(Me.Sq)
        ModCommon.UpdateCursor(True, Cursors.Default)
    End Sub

    Private Sub SqLoad(Sqs() As ModSt.StructSq)
        ' Starting at -1 makes the first question show its verse number. After that, a number
        ' appears only when Refx changes, so consecutive questions on the same verse leave the
        ' column blank.
        Dim Refx As Integer = -1
        For Each Sq As ModSt.StructSq In Sqs
            Dim Ref As String = String.Empty
            If Sq.Refx <> Refx Then
                Ref = ModSt.RefxFormat(Sq.Refx, 0, ModSt.EnumRefStyle.VerseNbr)
            End If
            Dim Question As String = Sq.Question.Trim
            ' The number of ">" marks in Answer is taken as the answer count; with 3 marks the
            ' question gets "  (3)" appended, and with 0 or 1 it gets nothing.
            Dim AnswerCount As Integer = ModCommon.IndexOfCount(Sq.Answer, ">")
            If AnswerCount > 1 Then
                Question &= "  (" & AnswerCount.ToString & ")"
            End If
            Dim Quesx As Integer = Question.IndexOf("/")
            If Quesx >= 0 Then
                ' Only the text after the first "/" is kept in the list, so "Who/went where  (2)"
                ' is shown as "went where  (2)". The quiz view in SqShow removes the slashes
                ' instead and keeps the whole text.
                Question = Question.Substring(Quesx + 1)
            End If
            Dim Cols() As String = {Ref, Question}
            Me.GrdSq.Rows.Add(Cols)
            Refx = Sq.Refx
        Next
    End Sub

    ''' <summary>
    ''' ShowAnswer is an Integer that receives Boolean arguments, so any nonzero value shows the
    ''' answers.
    ''' </summary>
    Private Sub SqShow(ByVal Quesx As Integer, ByVal ShowAnswer As Integer)
        Select Case Me.TabSq.SelectedTab.Name
            Case "TabList"
                Me.PicSqQ.Image = Nothing
            Case "TabQuiz"
                ' The range check skips drawing for -1 or any index past the end of Sq. The answer
                ' step and the button update below still run.
                If Quesx >= 0 And Quesx <= Me.Sq.GetUpperBound(0) Then
                    Dim Fontsize As Single = ModSettings.SettingsFonts(0, ModSettings.EnumSettingsFonts.Text).Font.Size
                    Dim Question As String = Me.Sq(Quesx).Question.Replace("/", "")
                    Dim AnswerCount As Integer = ModCommon.IndexOfCount(Me.Sq(Quesx).Answer, ">")
                    If AnswerCount > 1 Then
                        Question &= "  (" & AnswerCount.ToString & ")"
                    End If
                    Dim Refstyle As New ModSt.StructHiliteMode
                    Refstyle.Mode = ModRtz.EnumHiliteMode.Keywords
                    Refstyle.Style = ModRtz.EnumHiliteStyle.KeywordsColors
                    Refstyle.Refxs = ModSt.RefxsInit(Me.Sq(Quesx).Refx, 0)
                    ' The question image starts with the verse reference in the verse colour at
                    ' three quarters of the text size, then switches colour and breaks the line
                    ' before the highlighted question.
                    Dim Rtz As String = ModRtz.RtzFontx(ModSettings.EnumSettingsFonts.Text, Fontsize * 0.75, -1, 0, 0) & ModRtz.RtzColorx(ModSettings.EnumSettingsColors.TextVerse, True) & ModSt.TextData.Verses(Me.Sq(Quesx).Refx).Ref & ModRtz.RtzColorx(ModSettings.EnumSettingsColors.Used0, True) & vbLf
                    Rtz &= ModSt.HiliteFormat(Question, Refstyle, Nothing, False, Nothing, Nothing, 1, Fontsize, "")
                    ModSt.HilitePic(Me.PanSqQ, Me.PicSqQ, Rtz, "", False)
                End If
            Case Else
                Debug.Print("ModChGrd.ChGrdShow: unknown tab name: " & Me.TabSq.SelectedTab.Name)
        End Select
        If ShowAnswer Then
            SqShowA(Quesx)
        Else
            Me.PictureBoxHiliteSqA.Clear()
            Me.PictureBoxHiliteText.Clear()
        End If
        ' Once any question has been shown while answers are hidden, Next becomes available.
        If Me.ChkShowAnswer.Enabled And Me.ChkShowAnswer.Checked = False Then
            Me.ButNext.Enabled = True
        End If
    End Sub

    Private Sub SqShowA(ByVal Quesx As Integer)
        Const Arrows As String = "}"
        Const SqAStyle As ModSt.EnumRefStyle = ModSt.EnumRefStyle.VerseNbr
        If Quesx >= 0 And Quesx <= Me.Sq.GetUpperBound(0) Then
            Dim SqFontsize As Single = ModSettings.SettingsFonts(0, ModSettings.EnumSettingsFonts.Text).Font.Size
            Dim FontPhrase As Font = ModSettings.SettingsFonts(0, ModSettings.EnumSettingsFonts.Phrase).Font
            Dim BookmarkFont As Font = New Font(FontPhrase.Name, SqFontsize, FontStyle.Regular)
            Dim Indent As Integer = ModCommon.MeasureWidth(Arrows, BookmarkFont)
            BookmarkFont.Dispose()
            ' Wcolm scales a 20-unit indent with the font size, so 12 pt gives 20 and 18 pt gives
            ' 30; it is placed into the tag that follows the arrow of each answer line.
            Dim Wcolm As Integer = 20 * (SqFontsize / 12)
            Dim RefstyleA As New ModSt.StructHiliteMode
            RefstyleA.Mode = ModRtz.EnumHiliteMode.Keywords
            RefstyleA.Style = ModRtz.EnumHiliteStyle.KeywordsColors
            RefstyleA.Refxs = ModSt.RefxsInit(Me.Sq(Quesx).Refx, Me.Sq(Quesx).Refx)
            RefstyleA.RefStyle = SqAStyle
            RefstyleA.HtagListsFlag = True
            ' Each line of Answer is one answer, and each produces one arrow line in the answer
            ' box and one highlight in the verse text.
            Dim Answers() As String = Me.Sq(Quesx).Answer.Split(vbLf)
            Dim Hilites() As ModSt.StructHilite = Nothing
            Dim Hilitex As Integer = 0
            Dim Rtz As String = String.Empty
            Dim VerseText As String = String.Empty
            For A As Integer = 0 To Answers.GetUpperBound(0)
                Rtz &= ModRtz.RtzFontx(ModSettings.EnumSettingsFonts.Wingdings3, SqFontsize, 0, 0, 0)
                Rtz &= Arrows
                Rtz &= "├Li" & Wcolm.ToString & "┤"
                Rtz &= ModRtz.RtzFontx(ModSettings.EnumSettingsFonts.Text, SqFontsize, 0, 0, 0)
                Dim Ans As String = Answers(A)
                Dim Refx As Integer
                ' ModSt.RefHighLow reads the answer's verse index into Refx.
                ModSt.RefHighLow(Nothing, Ans, 0, Refx)
                ' These locals have no initializer, so in VB they keep their values from the
                ' previous pass of the loop. A new verse reloads its upper-cased text and resets
                ' the offset, while answers in the same verse continue where the last match ended.
                Dim RefxSave As Integer
                Dim RefOffsetStart As Integer
                If Refx <> RefxSave Then
                    RefxSave = Refx
                    VerseText = ModSt.TextData.Verses(Refx).Text.ToUpper
                    RefOffsetStart = 0
                End If
                ' The answer is cut with Truncate on "[", its first character is dropped and the
                ' result is trimmed; this text is both searched for and displayed.
                Answers(A) = ModCommon.Truncate(Answers(A), "[", "").Substring(1).Trim
                Dim Quotepos As Integer
                Dim Quotelen As Integer
                Dim Quotex As Integer = ModSt.IndexOfRawwords(0, VerseText, Answers(A).ToUpper, Quotepos, Quotelen, 0)
                If Quotex + Answers(A).Length <= VerseText.Length Then
                    ' Removing the verse text up to the end of the match makes the next answer in
                    ' the same verse search only what follows.
                    VerseText = VerseText.Substring(Quotex + Answers(A).Length).Trim
                End If
                ' Hilites grows by one element for each answer, so it ends with one entry per
                ' answer line.
                ReDim Preserve Hilites(Hilitex) ' redim one higher since hilitex is zero-based
                With Hilites(Hilitex)
                    .Style = ModRtz.EnumHiliteStyle.KeywordsSquareInverse
                    .Location.Refx = Refx
                    ' Match positions are relative to the shortened verse text, so the running
                    ' offset maps them back to the whole verse. If the first match has Wpos 3 and
                    ' Wlen 2, the offset becomes 4, and a second match at 1 is stored as 5.
                    .Location.Wpos = Quotepos + RefOffsetStart
                    .Location.Wlen = Quotelen
                    RefOffsetStart = Hilites(Hilitex).Location.Wpos + Hilites(Hilitex).Location.Wlen - 1
                End With
                Rtz &= ModSt.HiliteFormat(Answers(A), RefstyleA, Nothing, False, Nothing, Nothing, 1, SqFontsize, "")
                Rtz &= vbCrLf
                Hilitex += 1
            Next
            Me.PictureBoxHiliteSqA.Hilite(Rtz, False, "")
            ' The verse is drawn with every collected answer marked in the inverse square style,
            ' next to the list of answers drawn above.
            Dim Rtzt As String = ModSt.HiliteVerse(RefstyleA, Hilites, True, Nothing, 1, SqFontsize, False)
            Me.PictureBoxHiliteText.Hilite(Rtzt, True, "")
        End If
    End Sub

End Class
