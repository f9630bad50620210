''' <summary>The program's button: a Button that ButtonExInit gives the hand cursor.</summary>
Public Class ButtonEx
    Inherits Button
End Class
