''' <summary>
''' A scrolling picture of hilited text: Hilite draws Rtz into PicText (inside the panel PanText) and keeps
''' its htags; a click on a verse reference raises ShowText, a list htag under the pointer shows its list
''' names; a resize draws the text again at the new width.
''' </summary>
Public Class PictureBoxHilite
    Inherits UserControl

    ''' <summary>A verse reference was clicked: show verse Refx at Location (screen).</summary>
    Public Event ShowText(StartPosition As FormStartPosition, Location As Point, Refx As Integer)

    Public WithEvents PanText As New Panel With {.AutoScroll = True, .Dock = DockStyle.Fill, .BorderStyle = BorderStyle.Fixed3D}
    Public WithEvents PicText As New PictureBox With {.Location = New Point(3, 3)}
    Private Htags() As ModSt.StructHtag
    Private HiliteRtz As String = String.Empty
    Private HiliteText As String = String.Empty
    Private HiliteFlag As Boolean
    Private ReadOnly TtpHtag As New ToolTip

    Public Sub New()
        PanText.Controls.Add(PicText)
        Controls.Add(PanText)
    End Sub

    Public Sub Clear()
        HiliteRtz = String.Empty : HiliteText = String.Empty : Htags = Nothing
        Dim Old As Image = PicText.Image
        PicText.Image = Nothing
        If Old IsNot Nothing Then Old.Dispose()
    End Sub

    ''' <summary>Draws Rtz (and the plain Text after it); with Flag the picture scrolls to the first hilite.</summary>
    Public Sub Hilite(Rtz As String, Flag As Boolean, Text As String)
        HiliteRtz = Rtz : HiliteFlag = Flag : HiliteText = Text
        Htags = ModSt.HilitePic(PanText, PicText, Rtz, Text, Flag)
    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        If HiliteRtz <> String.Empty Or HiliteText <> String.Empty Then Htags = ModSt.HilitePic(PanText, PicText, HiliteRtz, HiliteText, HiliteFlag)
    End Sub

    Private Sub PicText_MouseUp(sender As Object, e As MouseEventArgs) Handles PicText.MouseUp
        If e.Button <> MouseButtons.Left Then Exit Sub
        Dim Hits() As Integer = ModSt.HtagGraXy(Htags, 0, e.X, e.Y)
        If Hits Is Nothing Then Exit Sub
        For Each Hit As Integer In Hits
            If Htags(Hit).Code = ModRtz.EnumHtagCode.Verse Then
                RaiseEvent ShowText(FormStartPosition.Manual, PicText.PointToScreen(e.Location), Htags(Hit).Location.Refx)
                Exit For
            End If
        Next
    End Sub

    Private Sub PicText_MouseMove(sender As Object, e As MouseEventArgs) Handles PicText.MouseMove
        Dim Hits() As Integer = ModSt.HtagGraXy(Htags, 0, e.X, e.Y)
        Dim Names As New List(Of String)
        If Hits IsNot Nothing Then
            For Each Hit As Integer In Hits
                If Htags(Hit).Code = ModRtz.EnumHtagCode.List And Not Names.Contains(Htags(Hit).Text) Then Names.Add(Htags(Hit).Text)
            Next
        End If
        Dim Tip As String = String.Join(", ", Names)
        If TtpHtag.GetToolTip(PicText) <> Tip Then TtpHtag.SetToolTip(PicText, Tip)
    End Sub

End Class
