''' <summary>The program's button: a Button that ButtonExInit gives a flat look.</summary>
Public Class ButtonEx
    Inherits Button
End Class
