''' <summary>
''' Helpers for the screens' controls: list view columns and rows, image lists, rich text boxes, text
''' boxes, fonts, and the window lock (managed here: there is no Windows DLL under Mono).
''' </summary>
Partial Module ModCommon

#Region "SECTION LIST VIEWS"
    ''' <summary>
    ''' Adds a column named Name (SubItems are looked up by it) with its header Text, Width, alignment
    ''' and header image. ImageFlag marks a column whose cells show an image (LsvSubitem's key); a
    ''' ListViewEx draws those cells itself past the first column.
    ''' </summary>
    Public Sub LsvColAdd(Lsv As ListView, Name As String, Text As String, Width As Integer, Align As HorizontalAlignment,
                         ImageKey As String, ImageFlag As Boolean)
        Dim Col As ColumnHeader = Lsv.Columns.Add(Name, Text, Width, Align, ImageKey)
        Col.Tag = ImageFlag
        If ImageFlag AndAlso Col.Index > 0 AndAlso TypeOf Lsv Is ListViewEx Then Lsv.OwnerDraw = True
    End Sub

    ''' <summary>
    ''' Gives column Col (its index or name) the width the other columns leave in the list, less a
    ''' vertical scroll bar's width when ScrollBar (for lists that may scroll).
    ''' </summary>
    Public Sub LsvColWidth(Lsv As ListView, Col As Object, ScrollBar As Boolean)
        Dim Column As ColumnHeader = Lsv.Columns(Col)
        ' A form's Resize runs while its designer code sets its size, before the columns are added.
        If Column Is Nothing Then Exit Sub
        Dim Width As Integer = Lsv.ClientSize.Width - If(ScrollBar, SystemInformation.VerticalScrollBarWidth, 0)
        For Each Other As ColumnHeader In Lsv.Columns
            If Other IsNot Column Then Width -= Other.Width
        Next
        Column.Width = Math.Max(Width, 0)
    End Sub

    ''' <summary>
    ''' Adds a row with one subitem per column, each named as its column, so .SubItems("Name") reaches
    ''' a column's cell; Text is the first cell's text. Returns the row.
    ''' </summary>
    Public Function LsvItemAdd(Lsv As ListView, Optional Checked As Boolean = False, Optional Text As String = "") As ListViewItem
        Dim Lvi As New ListViewItem(Text)
        Lvi.UseItemStyleForSubItems = False
        For Colx As Integer = 1 To Lsv.Columns.Count - 1
            Lvi.SubItems.Add("")
        Next
        For Colx As Integer = 0 To Lsv.Columns.Count - 1
            Lvi.SubItems(Colx).Name = Lsv.Columns(Colx).Name
        Next
        Lsv.Items.Add(Lvi)
        If Checked Then Lvi.Checked = True
        Return Lvi
    End Function

    ''' <summary>
    ''' Sets the cell of column Name: its Text and its image, Key being an image key or index ("" or
    ''' "-1" none). The first column's image is the row's own; other cells keep the key in their Tag.
    ''' </summary>
    Public Sub LsvSubitem(Lvi As ListViewItem, Name As String, Text As String, Key As String)
        Dim Sub1 As ListViewItem.ListViewSubItem = Lvi.SubItems(Name)
        Sub1.Text = Text
        If Lvi.SubItems.IndexOf(Sub1) > 0 Then
            Sub1.Tag = Key
        ElseIf IsNumeric(Key) Then
            Lvi.ImageIndex = CInt(Key)
        ElseIf Key <> "" Then
            Lvi.ImageKey = ImageListGetKey(Lvi.ImageList, Key)
        End If
    End Sub

    ''' <summary>Selects row Index alone, shows it and focuses the list; an empty list stays as it is.</summary>
    Public Sub LsvSelect(Lsv As ListView, Index As Integer)
        If Index < 0 OrElse Index >= Lsv.Items.Count Then Exit Sub
        Lsv.SelectedItems.Clear()
        With Lsv.Items(Index)
            .Selected = True
            .Focused = True
            .EnsureVisible()
        End With
        Lsv.Focus()
    End Sub
#End Region

#Region "SECTION IMAGE LISTS"
    ''' <summary>The index of Key in the list, the key given with or without ".png"; -1 when it is not there.</summary>
    Public Function ImageListGetIndex(Iml As ImageList, Key As String) As Integer
        Dim Index As Integer = Iml.Images.IndexOfKey(Key)
        If Index < 0 Then Index = Iml.Images.IndexOfKey(Key & ".png")
        Return Index
    End Function

    ''' <summary>The list's own key for Key (see ImageListGetIndex); "" when it is not there.</summary>
    Public Function ImageListGetKey(Iml As ImageList, Key As String) As String
        Dim Index As Integer = ImageListGetIndex(Iml, Key)
        Return If(Index < 0, "", Iml.Images.Keys(Index))
    End Function

    ''' <summary>The image of Key (see ImageListGetIndex); Nothing when it is not there.</summary>
    Public Function ImageListGetImage(Iml As ImageList, Key As String) As Image
        Dim Index As Integer = ImageListGetIndex(Iml, Key)
        Return If(Index < 0, Nothing, Iml.Images(Index))
    End Function
#End Region

#Region "SECTION TEXT BOXES AND FONTS"
    ''' <summary>
    ''' Lock stops the box's drawing while its selection is walked through the text, and Lock False
    ''' draws it again. Offscreen is a work copy that is never shown: it has nothing to draw, so it
    ''' leaves the window lock to the screen's boxes.
    ''' </summary>
    Public Sub RtxLock(Rtx As RichTextBox, Lock As Boolean, Offscreen As Boolean)
        If Offscreen Then Exit Sub
        Dll.LockWindowUpdate(If(Lock, Rtx.Handle, IntPtr.Zero))
    End Sub

    ''' <summary>Sets the format at the box's caret back to plain: Font, Color, no indents, bullet or offset.</summary>
    Public Sub RtxReset(Rtx As RichTextBox, Font As Font, Color As Color)
        With Rtx
            .SelectionFont = Font
            .SelectionColor = Color
            .SelectionIndent = 0
            .SelectionHangingIndent = 0
            .SelectionRightIndent = 0
            .SelectionBullet = False
            .SelectionCharOffset = 0
            .SelectionAlignment = HorizontalAlignment.Left
        End With
    End Sub

    ''' <summary>Selects the whole text of the box.</summary>
    Public Sub TxtSelect(Txt As TextBoxBase)
        Txt.SelectionStart = 0
        Txt.SelectionLength = Txt.Text.Length
    End Sub

    Public Function FontSet(Name As String, Size As Single, Bold As Boolean, Italic As Boolean, Underline As Boolean) As Font
        Dim Style As FontStyle = FontStyle.Regular
        If Bold Then Style = Style Or FontStyle.Bold
        If Italic Then Style = Style Or FontStyle.Italic
        If Underline Then Style = Style Or FontStyle.Underline
        Return New Font(Name, Size, Style)
    End Function

    ''' <summary>The width in pixels of Text drawn in Font, as a label draws it.</summary>
    Public Function MeasureWidth(Text As String, Font As Font) As Integer
        Return TextRenderer.MeasureText(Text, Font).Width
    End Function
#End Region

#Region "SECTION WINDOW LOCK"
    ''' <summary>
    ''' The window lock in managed form: one control at a time has its drawing (and layout) held until
    ''' the lock is released with a zero handle or passed to another control.
    ''' </summary>
    Public Class Dll
        Private Shared Locked As Control

        Public Shared Sub LockWindowUpdate(hWnd As IntPtr)
            If Locked IsNot Nothing Then
                If TypeOf Locked Is ListView Then DirectCast(Locked, ListView).EndUpdate()
                Locked.ResumeLayout()
                Locked.Invalidate(True)
                Locked = Nothing
            End If
            If hWnd = IntPtr.Zero Then Exit Sub
            Locked = Control.FromHandle(hWnd)
            If Locked Is Nothing Then Exit Sub
            Locked.SuspendLayout()
            If TypeOf Locked Is ListView Then DirectCast(Locked, ListView).BeginUpdate()
        End Sub
    End Class

    Public Sub LockWindowUpdate(hWnd As IntPtr)
        Dll.LockWindowUpdate(hWnd)
    End Sub
#End Region

End Module
