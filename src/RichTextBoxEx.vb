''' <summary>The screens' rich text box: the readers and the search show their texts in it.</summary>
Public Class RichTextBoxEx
    Inherits RichTextBox
End Class
