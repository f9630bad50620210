''' <summary>
''' A combo box whose items (ImageComboBoxItem) are drawn with their image from ImageList (when they have
''' one) before their text. The form sets DrawMode to OwnerDrawFixed.
''' </summary>
Public Class ImageComboBox
    Inherits ComboBox

    Public Property ImageList As ImageList

    Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
        e.DrawBackground()
        If e.Index >= 0 Then
            Dim Item As Object = Items(e.Index)
            Dim Left As Integer = e.Bounds.Left
            If TypeOf Item Is ImageComboBoxItem AndAlso ImageList IsNot Nothing Then
                Dim ImageIndex As Integer = DirectCast(Item, ImageComboBoxItem).ImageIndex
                If ImageIndex >= 0 AndAlso ImageIndex < ImageList.Images.Count Then
                    ImageList.Draw(e.Graphics, Left, e.Bounds.Top + (e.Bounds.Height - ImageList.ImageSize.Height) \ 2, ImageIndex)
                    Left += ImageList.ImageSize.Width + 2
                End If
            End If
            TextRenderer.DrawText(e.Graphics, Item.ToString, e.Font, New Rectangle(Left, e.Bounds.Top, e.Bounds.Right - Left, e.Bounds.Height),
                                  e.ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPrefix Or TextFormatFlags.EndEllipsis)
        End If
        e.DrawFocusRectangle()
        MyBase.OnDrawItem(e)
    End Sub

End Class

''' <summary>An item of an ImageComboBox: its Text, its image (ImageIndex, -1 none), ItemData (a number the form reads back) and Tag.</summary>
Public Class ImageComboBoxItem
    Public Property Text As String
    Public Property ImageIndex As Integer
    Public Property ItemData As Integer
    Public Property Tag As String

    Public Sub New(Text As String, ImageIndex As Integer, ItemData As Integer, Tag As String)
        Me.Text = Text
        Me.ImageIndex = ImageIndex
        Me.ItemData = ItemData
        Me.Tag = Tag
    End Sub

    Public Overrides Function ToString() As String
        Return Text
    End Function
End Class
