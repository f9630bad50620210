''' <summary>
''' Edits a range of the text, dx (a ModSt.StructRange), in rows: Chapters (one chapter from a list, or
''' with ShowChaptersMulti several checked in a drop-down list; none checked is the whole text), From/to
''' (custom verses, or whole chapters without ShowCustomVerses), Units (breakdown units: one, or from/to
''' with ShowBreakdownFromTo) and the range filter (memory verses only). Each Show* shows its row and the
''' control takes the height of the rows shown; each Enable* enables its row. Initialize builds the rows
''' from dx and the text. Every change the user makes updates dx, is saved to the range settings when
''' Save is set, and raises RangeChanged.
''' </summary>
Friend Class Range
    Inherits UserControl

    ''' <summary>The range filter, valued as ModSt.EnumRangeFilterSelect (Off, Memory).</summary>
    Public Enum EnumRangeFilter
        None = EnumRangeFilterSelect.Off
        Memorization = EnumRangeFilterSelect.Memory
    End Enum

    ''' <summary>Raised after each change the user makes, with dx already updated (and saved when Save).</summary>
    Public Event RangeChanged()

    Private Const RowHeight As Integer = 23
    Private Const ToWidth As Integer = 16

    Private HoldDx As StructRange
    Private Filling As Boolean
    Private Initialized As Boolean
    ' The ClbChapters check being made (ItemCheck comes before the list holds it); -1 none.
    Private PendingIndex As Integer = -1
    Private PendingChecked As Boolean

    Private HoldShowChapters As Boolean = True
    Private HoldShowChaptersMulti As Boolean
    Private HoldShowCustom As Boolean = True
    Private HoldShowCustomVerses As Boolean
    Private HoldShowBreakdown As Boolean = True
    Private HoldShowBreakdownFromTo As Boolean
    Private HoldShowBreakdownUnits As Boolean
    Private HoldShowBreakdownChapters As Boolean
    Private HoldShowRangeFilter As Boolean = True
    Private HoldEnableChapters As Boolean = True
    Private HoldEnableCustom As Boolean = True
    Private HoldEnableBreakdown As Boolean = True
    Private HoldEnableRangeFilter As Boolean = True

    Private WithEvents RadChapters As New RadioButton With {.Text = "Chapters"}
    Private WithEvents CboChapter As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .MaxDropDownItems = 20}
    Private WithEvents ButChapters As New Button With {.TextAlign = ContentAlignment.MiddleLeft}
    Private WithEvents ClbChapters As New CheckedListBox With {.CheckOnClick = True, .IntegralHeight = False, .Visible = False}
    Private WithEvents RadCustom As New RadioButton With {.Text = "From"}
    Private WithEvents CboCustomFrom As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .MaxDropDownItems = 20, .DropDownWidth = 110}
    Private LabCustomTo As New Label With {.Text = "to", .TextAlign = ContentAlignment.MiddleCenter, .Width = ToWidth}
    Private WithEvents CboCustomTo As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .MaxDropDownItems = 20, .DropDownWidth = 110}
    Private WithEvents RadBreakdown As New RadioButton With {.Text = "Units"}
    Private WithEvents CboBreakdownFrom As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .MaxDropDownItems = 20, .DropDownWidth = 160}
    Private LabBreakdownTo As New Label With {.Text = "to", .TextAlign = ContentAlignment.MiddleCenter, .Width = ToWidth}
    Private WithEvents CboBreakdownTo As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .MaxDropDownItems = 20, .DropDownWidth = 160}
    Private WithEvents ChkRangeFilter As New CheckBox With {.Text = "Memory verses only"}

    Public Sub New()
        Size = New Size(204, 107)
        Controls.AddRange(New Control() {RadChapters, CboChapter, ButChapters, RadCustom, CboCustomFrom, LabCustomTo, CboCustomTo,
                                         RadBreakdown, CboBreakdownFrom, LabBreakdownTo, CboBreakdownTo, ChkRangeFilter})
        RowsLayout()
    End Sub

#Region "Properties"
    ''' <summary>The range shown and edited.</summary>
    Public Property dx As StructRange
        Get
            Return HoldDx
        End Get
        Set(Value As StructRange)
            HoldDx = Value
            If Initialized Then DxShow()
        End Set
    End Property

    ''' <summary>The range filter of dx.</summary>
    Public Property RangeFilter As EnumRangeFilter
        Get
            Return CType(HoldDx.FilterSelect, EnumRangeFilter)
        End Get
        Set(Value As EnumRangeFilter)
            HoldDx.FilterSelect = CType(Value, EnumRangeFilterSelect)
            If Initialized Then DxShow()
        End Set
    End Property

    ''' <summary>When set, each change the user makes is saved to the range settings.</summary>
    Public Property Save As Boolean

    ''' <summary>Kept for the designers, which all leave it off; no row of this control depends on it.</summary>
    Public Property ShowXP5 As Boolean

    Public Property ShowChapters As Boolean
        Get
            Return HoldShowChapters
        End Get
        Set(Value As Boolean)
            HoldShowChapters = Value : RowsLayout()
        End Set
    End Property

    ''' <summary>Several chapters are checked in a drop-down list instead of one chosen.</summary>
    Public Property ShowChaptersMulti As Boolean
        Get
            Return HoldShowChaptersMulti
        End Get
        Set(Value As Boolean)
            HoldShowChaptersMulti = Value : RowsLayout()
        End Set
    End Property

    Public Property ShowCustom As Boolean
        Get
            Return HoldShowCustom
        End Get
        Set(Value As Boolean)
            HoldShowCustom = Value : RowsLayout()
        End Set
    End Property

    ''' <summary>The From/to row picks verses; without it, whole chapters (set before Initialize).</summary>
    Public Property ShowCustomVerses As Boolean
        Get
            Return HoldShowCustomVerses
        End Get
        Set(Value As Boolean)
            HoldShowCustomVerses = Value : RowsLayout()
        End Set
    End Property

    ''' <summary>The breakdown units row may be shown; ShowBreakdownUnits, FromTo or Chapters shows it.</summary>
    Public Property ShowBreakdown As Boolean
        Get
            Return HoldShowBreakdown
        End Get
        Set(Value As Boolean)
            HoldShowBreakdown = Value : RowsLayout()
        End Set
    End Property

    ''' <summary>The units row picks a span of units from/to, else one unit.</summary>
    Public Property ShowBreakdownFromTo As Boolean
        Get
            Return HoldShowBreakdownFromTo
        End Get
        Set(Value As Boolean)
            HoldShowBreakdownFromTo = Value : RowsLayout()
        End Set
    End Property

    ''' <summary>The units row picks one unit.</summary>
    Public Property ShowBreakdownUnits As Boolean
        Get
            Return HoldShowBreakdownUnits
        End Get
        Set(Value As Boolean)
            HoldShowBreakdownUnits = Value : RowsLayout()
        End Set
    End Property

    ''' <summary>The units row names each unit with the chapter it starts in (set before Initialize).</summary>
    Public Property ShowBreakdownChapters As Boolean
        Get
            Return HoldShowBreakdownChapters
        End Get
        Set(Value As Boolean)
            HoldShowBreakdownChapters = Value : RowsLayout()
        End Set
    End Property

    Public Property ShowRangeFilter As Boolean
        Get
            Return HoldShowRangeFilter
        End Get
        Set(Value As Boolean)
            HoldShowRangeFilter = Value : RowsLayout()
        End Set
    End Property

    Public Property EnableChapters As Boolean
        Get
            Return HoldEnableChapters
        End Get
        Set(Value As Boolean)
            HoldEnableChapters = Value : RowsLayout()
        End Set
    End Property

    Public Property EnableCustom As Boolean
        Get
            Return HoldEnableCustom
        End Get
        Set(Value As Boolean)
            HoldEnableCustom = Value : RowsLayout()
        End Set
    End Property

    Public Property EnableBreakdown As Boolean
        Get
            Return HoldEnableBreakdown
        End Get
        Set(Value As Boolean)
            HoldEnableBreakdown = Value : RowsLayout()
        End Set
    End Property

    Public Property EnableRangeFilter As Boolean
        Get
            Return HoldEnableRangeFilter
        End Get
        Set(Value As Boolean)
            HoldEnableRangeFilter = Value : RowsLayout()
        End Set
    End Property
#End Region

#Region "Building"
    ''' <summary>Fills the rows from the text (TextData) and shows dx in them.</summary>
    Public Sub Initialize()
        Filling = True
        For Each Cbo As ComboBox In {CboChapter, CboCustomFrom, CboCustomTo, CboBreakdownFrom, CboBreakdownTo}
            Cbo.Items.Clear()
        Next
        ClbChapters.Items.Clear()
        For Chapterx As Integer = 1 To ChapterMax()
            CboChapter.Items.Add(TextData.Chapters(Chapterx).Full)
            ClbChapters.Items.Add(TextData.Chapters(Chapterx).Full)
            If Not HoldShowCustomVerses Then CboCustomFrom.Items.Add(TextData.Chapters(Chapterx).Mini)
        Next
        If HoldShowCustomVerses Then
            For Refx As Integer = 1 To VerseMax()
                CboCustomFrom.Items.Add(TextData.Chapters(TextData.Verses(Refx).ChapterKey).Mini & ":" & TextData.Verses(Refx).Vnbr)
            Next
        End If
        CboCustomTo.Items.AddRange(CboCustomFrom.Items.Cast(Of Object).ToArray)
        For Breakdownx As Integer = 0 To BreakdownMax()
            Dim Title As String = TextData.Breakdowns(Breakdownx).Title
            If HoldShowBreakdownChapters Then
                Title = TextData.Chapters(TextData.Verses(TextData.Breakdowns(Breakdownx).Refxs(0)).ChapterKey).Mini & " · " & Title
            End If
            CboBreakdownFrom.Items.Add(Title)
        Next
        CboBreakdownTo.Items.AddRange(CboBreakdownFrom.Items.Cast(Of Object).ToArray)
        ChkRangeFilter.Text = RangeFilterSelectDescrip(ModInfo.Orgcodex, EnumRangeFilterSelect.Memory)
        RowsLayout()
        Initialized = True
        DxShow()
    End Sub

    Private Function ChapterMax() As Integer
        Return If(TextData.Chapters Is Nothing, 0, TextData.Chapters.GetUpperBound(0))
    End Function

    Private Function VerseMax() As Integer
        Return If(TextData.Verses Is Nothing, 0, TextData.Verses.GetUpperBound(0))
    End Function

    ''' <summary>The last breakdown unit's index (they start at 0); -1 when the text has none.</summary>
    Private Function BreakdownMax() As Integer
        Return If(TextData.Breakdowns Is Nothing, -1, TextData.Breakdowns.GetUpperBound(0))
    End Function

    Private Function BreakdownShown() As Boolean
        Return HoldShowBreakdown AndAlso (HoldShowBreakdownFromTo Or HoldShowBreakdownUnits Or HoldShowBreakdownChapters) AndAlso BreakdownMax() >= 0
    End Function

    ''' <summary>Places the rows shown one under another and sizes the control to them.</summary>
    Private Sub RowsLayout()
        Dim Y As Integer = 0
        RowPlace(Y, HoldShowChapters, HoldEnableChapters, RadChapters, CboChapter, ButChapters)
        RowPlace(Y, HoldShowCustom, HoldEnableCustom, RadCustom, CboCustomFrom, LabCustomTo, CboCustomTo)
        RowPlace(Y, BreakdownShown(), HoldEnableBreakdown, RadBreakdown, CboBreakdownFrom, LabBreakdownTo, CboBreakdownTo)
        RowPlace(Y, HoldShowRangeFilter, HoldEnableRangeFilter, ChkRangeFilter)
        CboChapter.Visible = HoldShowChapters And Not HoldShowChaptersMulti
        ButChapters.Visible = HoldShowChapters And HoldShowChaptersMulti
        LabBreakdownTo.Visible = BreakdownShown() And HoldShowBreakdownFromTo
        CboBreakdownTo.Visible = BreakdownShown() And HoldShowBreakdownFromTo

        Dim RadWidth As Integer = 0
        For Each Rad As Control In {RadChapters, RadCustom, RadBreakdown}
            RadWidth = Math.Max(RadWidth, TextRenderer.MeasureText(Rad.Text, Font).Width + 20)
        Next
        Dim Wide As Integer = ClientSize.Width - RadWidth
        Dim Half As Integer = (Wide - ToWidth) \ 2
        For Each Rad As Control In {RadChapters, RadCustom, RadBreakdown}
            Rad.SetBounds(0, Rad.Top, RadWidth, RowHeight - 2)
        Next
        CboChapter.SetBounds(RadWidth, CboChapter.Top, Wide, 0, BoundsSpecified.X Or BoundsSpecified.Width)
        ButChapters.SetBounds(RadWidth, ButChapters.Top, Wide, RowHeight)
        CboCustomFrom.SetBounds(RadWidth, 0, Half, 0, BoundsSpecified.X Or BoundsSpecified.Width)
        LabCustomTo.SetBounds(RadWidth + Half, LabCustomTo.Top, ToWidth, RowHeight - 2)
        CboCustomTo.SetBounds(RadWidth + Half + ToWidth, 0, Half, 0, BoundsSpecified.X Or BoundsSpecified.Width)
        CboBreakdownFrom.SetBounds(RadWidth, 0, If(HoldShowBreakdownFromTo, Half, Wide), 0, BoundsSpecified.X Or BoundsSpecified.Width)
        LabBreakdownTo.SetBounds(RadWidth + Half, LabBreakdownTo.Top, ToWidth, RowHeight - 2)
        CboBreakdownTo.SetBounds(RadWidth + Half + ToWidth, 0, Half, 0, BoundsSpecified.X Or BoundsSpecified.Width)
        ChkRangeFilter.SetBounds(0, ChkRangeFilter.Top, ClientSize.Width, RowHeight - 2)
        If Y > 0 Then Height = Y + 2
    End Sub

    Private Sub RowPlace(ByRef Y As Integer, Show As Boolean, Enable As Boolean, ParamArray Ctls() As Control)
        For Each Ctl As Control In Ctls
            Ctl.Visible = Show
            Ctl.Enabled = Enable
            Ctl.Top = Y + (RowHeight - If(TypeOf Ctl Is ComboBox Or TypeOf Ctl Is Button, Ctl.Height, RowHeight - 2)) \ 2
        Next
        If Show Then Y += RowHeight
    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        RowsLayout()
    End Sub

    Protected Overrides Sub OnFontChanged(e As EventArgs)
        MyBase.OnFontChanged(e)
        RowsLayout()
    End Sub
#End Region

#Region "Range and rows"
    ''' <summary>
    ''' Sets the rows from dx: its chapters, verses and units, the row of its kind (or the first row shown
    ''' when that row is not, dx then following the rows) and the filter (off when its row is hidden).
    ''' </summary>
    Private Sub DxShow()
        Filling = True
        Dim Chapterxs As New List(Of Integer)
        For Each Part As String In (HoldDx.Chapters & "").Split(","c)
            Dim Chapterx As Integer = CInt(Val(Part))
            If Chapterx >= 1 AndAlso Chapterx <= ChapterMax() Then Chapterxs.Add(Chapterx)
        Next
        For Index As Integer = 0 To ClbChapters.Items.Count - 1
            ClbChapters.SetItemChecked(Index, Chapterxs.Contains(Index + 1))
        Next
        ComboSet(CboChapter, If(Chapterxs.Count > 0, Chapterxs(0) - 1, 0))
        ButChapters.Text = ChaptersDescrip()

        Dim RefxLow As Integer = If(HoldDx.CustomRefxLow >= 1 AndAlso HoldDx.CustomRefxLow <= VerseMax(), HoldDx.CustomRefxLow, 1)
        Dim RefxHigh As Integer = If(HoldDx.CustomRefxHigh >= RefxLow AndAlso HoldDx.CustomRefxHigh <= VerseMax(), HoldDx.CustomRefxHigh, VerseMax())
        If HoldShowCustomVerses Then
            ComboSet(CboCustomFrom, RefxLow - 1)
            ComboSet(CboCustomTo, RefxHigh - 1)
        ElseIf VerseMax() > 0 Then
            ComboSet(CboCustomFrom, TextData.Verses(RefxLow).ChapterKey - 1)
            ComboSet(CboCustomTo, TextData.Verses(RefxHigh).ChapterKey - 1)
        End If
        Dim Low As Integer = If(HoldDx.BreakdownLow >= 0 AndAlso HoldDx.BreakdownLow <= BreakdownMax(), HoldDx.BreakdownLow, 0)
        ComboSet(CboBreakdownFrom, Low)
        ComboSet(CboBreakdownTo, If(HoldDx.BreakdownHigh >= Low AndAlso HoldDx.BreakdownHigh <= BreakdownMax(), HoldDx.BreakdownHigh, Low))

        Dim Kind As RadioButton = If(HoldDx.Breakdown, RadBreakdown, If(HoldDx.Type = EnumRangeType.Custom, RadCustom, RadChapters))
        Dim Shown As New List(Of RadioButton)
        If HoldShowChapters Then Shown.Add(RadChapters)
        If HoldShowCustom Then Shown.Add(RadCustom)
        If BreakdownShown() Then Shown.Add(RadBreakdown)
        If Not Shown.Contains(Kind) AndAlso Shown.Count > 0 Then Kind = Shown(0)
        Kind.Checked = True
        ChkRangeFilter.Checked = HoldShowRangeFilter AndAlso HoldDx.FilterSelect <> EnumRangeFilterSelect.Off
        Dim KindNow As RadioButton = If(HoldDx.Breakdown, RadBreakdown, If(HoldDx.Type = EnumRangeType.Custom, RadCustom, RadChapters))
        If Kind IsNot KindNow Then HoldDx = DxFromRows()
        If Not HoldShowRangeFilter Then HoldDx.FilterSelect = EnumRangeFilterSelect.Off
        Filling = False
    End Sub

    Private Sub ComboSet(Cbo As ComboBox, Index As Integer)
        If Index >= 0 AndAlso Index < Cbo.Items.Count Then Cbo.SelectedIndex = Index
    End Sub

    ''' <summary>The range the rows show: the chosen row's chapters, verses or units, and the filter.</summary>
    Private Function DxFromRows() As StructRange
        Dim Result As StructRange = HoldDx
        Result.Breakdown = False
        Select Case True
            Case RadBreakdown.Checked
                Dim Low As Integer = CboBreakdownFrom.SelectedIndex
                Dim High As Integer = If(HoldShowBreakdownFromTo, CboBreakdownTo.SelectedIndex, Low)
                Dim Refxs As New List(Of Integer)
                For Breakdownx As Integer = Low To High
                    Refxs.AddRange(TextData.Breakdowns(Breakdownx).Refxs)
                Next
                Result.Type = EnumRangeType.Custom
                Result.Breakdown = True
                Result.BreakdownLow = Low
                Result.BreakdownHigh = High
                Result.CustomRefxLow = Refxs.Min
                Result.CustomRefxHigh = Refxs.Max
            Case RadCustom.Checked
                Result.Type = EnumRangeType.Custom
                If HoldShowCustomVerses Then
                    Result.CustomRefxLow = CboCustomFrom.SelectedIndex + 1
                    Result.CustomRefxHigh = CboCustomTo.SelectedIndex + 1
                Else
                    Result.CustomRefxLow = TextData.Chapters(CboCustomFrom.SelectedIndex + 1).RefxLow
                    Result.CustomRefxHigh = TextData.Chapters(CboCustomTo.SelectedIndex + 1).RefxHigh
                End If
            Case Else
                Result.Type = EnumRangeType.Chapters
                If HoldShowChaptersMulti Then
                    Result.Chapters = String.Join(",", ChapterxsChecked())
                Else
                    Result.Chapters = (CboChapter.SelectedIndex + 1).ToString
                End If
        End Select
        Result.FilterSelect = If(HoldShowRangeFilter AndAlso ChkRangeFilter.Checked, EnumRangeFilterSelect.Memory, EnumRangeFilterSelect.Off)
        Return Result
    End Function

    ''' <summary>The chapters checked in the drop-down list, with the check being made.</summary>
    Private Function ChapterxsChecked() As List(Of Integer)
        Dim Chapterxs As New List(Of Integer)
        For Index As Integer = 0 To ClbChapters.Items.Count - 1
            If If(Index = PendingIndex, PendingChecked, ClbChapters.GetItemChecked(Index)) Then Chapterxs.Add(Index + 1)
        Next
        Return Chapterxs
    End Function

    Private Function ChaptersDescrip() As String
        Dim Chapterxs As List(Of Integer) = ChapterxsChecked()
        If Chapterxs.Count = 0 Then Return "All chapters"
        Return String.Join(", ", Chapterxs.Select(Function(Chapterx) TextData.Chapters(Chapterx).Mini))
    End Function

    ''' <summary>
    ''' A change by the user: the row Rad (when given) becomes the chosen one, dx follows the rows, is
    ''' saved when Save, and RangeChanged is raised.
    ''' </summary>
    Private Sub UserChanged(Rad As RadioButton)
        If Filling OrElse Not Initialized Then Exit Sub
        Filling = True
        If Rad IsNot Nothing Then Rad.Checked = True
        ButChapters.Text = ChaptersDescrip()
        Filling = False
        HoldDx = DxFromRows()
        If Save Then RangeSave(HoldDx)
        RaiseEvent RangeChanged()
    End Sub
#End Region

#Region "Events"
    Private Sub Rad_CheckedChanged(sender As Object, e As EventArgs) Handles RadChapters.CheckedChanged, RadCustom.CheckedChanged, RadBreakdown.CheckedChanged
        If DirectCast(sender, RadioButton).Checked Then UserChanged(Nothing)
    End Sub

    Private Sub CboChapter_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboChapter.SelectedIndexChanged
        UserChanged(RadChapters)
    End Sub

    ''' <summary>
    ''' Opens the chapters' check list under the button, over the form; it closes when it loses the
    ''' focus or on Enter or Escape.
    ''' </summary>
    Private Sub ButChapters_Click(sender As Object, e As EventArgs) Handles ButChapters.Click
        Dim Frm As Form = FindForm()
        If ClbChapters.Parent IsNot Frm Then Frm.Controls.Add(ClbChapters) : ClbChapters.Font = Font
        Dim Place As Point = Frm.PointToClient(ButChapters.PointToScreen(New Point(0, ButChapters.Height)))
        ClbChapters.SetBounds(Place.X, Place.Y, Math.Max(ButChapters.Width, 120), 0, BoundsSpecified.Location Or BoundsSpecified.Width)
        ClbChapters.Visible = True
        ClbChapters.BringToFront()
        Dim ItemHeight As Integer = If(ClbChapters.Items.Count > 0, ClbChapters.GetItemRectangle(0).Height, 0)
        ClbChapters.Height = Math.Min(ClbChapters.Items.Count * ItemHeight + 4, Math.Max(Frm.ClientSize.Height - Place.Y, 2 * ItemHeight + 4))
        ClbChapters.Focus()
    End Sub

    Private Sub ClbChapters_Leave(sender As Object, e As EventArgs) Handles ClbChapters.Leave
        ClbChapters.Visible = False
    End Sub

    Private Sub ClbChapters_KeyDown(sender As Object, e As KeyEventArgs) Handles ClbChapters.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Escape Then ButChapters.Focus()
    End Sub

    Private Sub ClbChapters_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ClbChapters.ItemCheck
        PendingIndex = e.Index
        PendingChecked = e.NewValue = CheckState.Checked
        UserChanged(RadChapters)
        PendingIndex = -1
    End Sub

    ''' <summary>From/to: a From after To moves To along, and a To before From moves From.</summary>
    Private Sub CboFromTo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboCustomFrom.SelectedIndexChanged, CboCustomTo.SelectedIndexChanged, CboBreakdownFrom.SelectedIndexChanged, CboBreakdownTo.SelectedIndexChanged
        If Filling OrElse Not Initialized Then Exit Sub
        Dim IsCustom As Boolean = sender Is CboCustomFrom Or sender Is CboCustomTo
        Dim CboFrom As ComboBox = If(IsCustom, CboCustomFrom, CboBreakdownFrom)
        Dim CboTo As ComboBox = If(IsCustom, CboCustomTo, CboBreakdownTo)
        Filling = True
        If CboFrom.SelectedIndex > CboTo.SelectedIndex Then
            If sender Is CboFrom Then CboTo.SelectedIndex = CboFrom.SelectedIndex Else CboFrom.SelectedIndex = CboTo.SelectedIndex
        End If
        Filling = False
        UserChanged(If(IsCustom, RadCustom, RadBreakdown))
    End Sub

    Private Sub ChkRangeFilter_CheckedChanged(sender As Object, e As EventArgs) Handles ChkRangeFilter.CheckedChanged
        UserChanged(Nothing)
    End Sub
#End Region

End Class
