''' <summary>
''' The screens' ListView. Initialized is set by the form once its rows are loaded: forms guard their
''' ItemChecked handlers with it, and setting it raises ItemChecked for the rows already checked. Radio
''' check boxes keep one row checked; CheckboxFromSelected checks the row that is selected. Cells of
''' columns LsvColAdd marks as image columns show the image whose key LsvSubitem keeps in their Tag.
''' </summary>
Public Class ListViewEx
    Inherits ListView

    Public Enum EnumCheckboxStyle
        None
        Radio
    End Enum

    Private HoldInitialized As Boolean
    Private Unchecking As Boolean
    Private Rechecking As Boolean

    Public Property CheckboxStyle As EnumCheckboxStyle
    Public Property CheckboxFromSelected As Boolean
    ''' <summary>In report (Details) view, the shown columns take their width from their content when the rows are loaded.</summary>
    Public Property ReportFromContent As Boolean
    ''' <summary>In report (Details) view, the last row is scrolled into view when the rows are loaded.</summary>
    Public Property ReportEndOfPage As Boolean

    Public Property Initialized As Boolean
        Get
            Return HoldInitialized
        End Get
        Set(Value As Boolean)
            If Value = HoldInitialized Then Exit Property
            HoldInitialized = Value
            If Not Value Then Exit Property
            If View = View.Details Then
                If ReportFromContent Then
                    For Each Col As ColumnHeader In Columns
                        If Col.Width > 0 Then Col.AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                    Next
                End If
                If ReportEndOfPage AndAlso Items.Count > 0 Then Items(Items.Count - 1).EnsureVisible()
            End If
            For Each Lvi As ListViewItem In CheckedItems.Cast(Of ListViewItem).ToArray
                OnItemChecked(New ItemCheckedEventArgs(Lvi))
            Next
        End Set
    End Property

    ''' <summary>
    ''' Radio: a row being checked first unchecks the others, so its ItemChecked finds it the only
    ''' checked row.
    ''' </summary>
    Protected Overrides Sub OnItemCheck(e As ItemCheckEventArgs)
        If CheckboxStyle = EnumCheckboxStyle.Radio AndAlso Not Unchecking AndAlso e.NewValue = CheckState.Checked Then
            Unchecking = True
            For Each Lvi As ListViewItem In CheckedItems.Cast(Of ListViewItem).ToArray
                If Lvi.Index <> e.Index Then Lvi.Checked = False
            Next
            Unchecking = False
        End If
        MyBase.OnItemCheck(e)
    End Sub

    ''' <summary>Radio: the one checked row cannot be unchecked; it is checked again without an event.</summary>
    Protected Overrides Sub OnItemChecked(e As ItemCheckedEventArgs)
        If Rechecking Then Exit Sub
        If CheckboxStyle = EnumCheckboxStyle.Radio AndAlso Not Unchecking AndAlso Not e.Item.Checked AndAlso CheckedItems.Count = 0 Then
            Rechecking = True
            e.Item.Checked = True
            Rechecking = False
            Exit Sub
        End If
        MyBase.OnItemChecked(e)
    End Sub

    Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
        If CheckboxFromSelected AndAlso CheckBoxes Then
            For Each Lvi As ListViewItem In SelectedItems
                Lvi.Checked = True
            Next
        End If
        MyBase.OnSelectedIndexChanged(e)
    End Sub

    Protected Overrides Sub OnDrawColumnHeader(e As DrawListViewColumnHeaderEventArgs)
        e.DrawDefault = True
        MyBase.OnDrawColumnHeader(e)
    End Sub

    Protected Overrides Sub OnDrawItem(e As DrawListViewItemEventArgs)
        e.DrawDefault = View <> View.Details
        MyBase.OnDrawItem(e)
    End Sub

    Protected Overrides Sub OnDrawSubItem(e As DrawListViewSubItemEventArgs)
        If e.ColumnIndex = 0 OrElse Not Equals(e.Header.Tag, True) Then
            e.DrawDefault = True
        Else
            If e.Item.Selected Then e.Graphics.FillRectangle(SystemBrushes.Highlight, e.Bounds) Else e.DrawBackground()
            Dim Key As String = CStr(e.SubItem.Tag)
            Dim Index As Integer = -1
            If SmallImageList IsNot Nothing AndAlso Key <> "" Then
                Index = If(IsNumeric(Key), CInt(Key), ModCommon.ImageListGetIndex(SmallImageList, Key))
            End If
            If Index >= 0 Then
                Dim Size As Size = SmallImageList.ImageSize
                SmallImageList.Draw(e.Graphics, e.Bounds.Left + (e.Bounds.Width - Size.Width) \ 2, e.Bounds.Top + (e.Bounds.Height - Size.Height) \ 2, Index)
            End If
        End If
        MyBase.OnDrawSubItem(e)
    End Sub

End Class
