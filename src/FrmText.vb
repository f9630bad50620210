''' <summary>
''' The verse lookup window. A screen keeps one and shows it again for every verse clicked: setting
''' PublicRefx (with StartPosition and Location) and Show put that verse, with its reference, in it.
''' Closing it only hides it, so the next click opens it again.
''' </summary>
Friend Class FrmText

    Private Refx As Integer

    ''' <summary>The verse shown; setting it shows that verse at once, also while the window is open.</summary>
    Public Property PublicRefx As Integer
        Get
            Return Refx
        End Get
        Set(ByVal Value As Integer)
            Refx = Value
            VerseShow()
        End Set
    End Property

    Private Sub FrmText_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Only the user's close is turned into a hide; an owner or the program closing goes through.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub

    ''' <summary>Shows the verse; and goes with the screen that owns it when that closes (Mono leaves owned windows open).</summary>
    Private Sub FrmText_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        VerseShow()
        If Me.Owner IsNot Nothing Then
            RemoveHandler Me.Owner.FormClosed, AddressOf Owner_FormClosed
            AddHandler Me.Owner.FormClosed, AddressOf Owner_FormClosed
        End If
    End Sub

    Private Sub Owner_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        Me.Dispose()
    End Sub

    ''' <summary>The reference in bold on the first line, the verse below it, both in the text font.</summary>
    Private Sub VerseShow()
        If Refx < 1 OrElse Refx > TextData.Verses.GetUpperBound(0) Then Exit Sub
        Dim TextFont As Font = SettingsFonts(0, EnumSettingsFonts.Text).Font
        With RtxText
            .Clear()
            .SelectionFont = New Font(TextFont, FontStyle.Bold)
            .SelectionColor = SettingsColors(0, EnumSettingsColors.TextVerse).Color
            .SelectedText = TextData.Verses(Refx).Ref & vbLf
            .SelectionFont = TextFont
            .SelectionColor = SettingsColors(0, EnumSettingsColors.Used0).Color
            .SelectedText = TextData.Verses(Refx).Text.Replace("#", "")
            .SelectionStart = 0
        End With
        Me.Text = TextData.Verses(Refx).Ref
    End Sub

End Class
