''' <summary>The splash window shown while the program starts.</summary>
Public Class FrmSplash
    Inherits Form

    ''' <summary>
    ''' Borderless, centred on the screen and kept out of the taskbar, it shows the program title
    ''' above "Loading..." in a 14-point sans-serif label filling the window.
    ''' </summary>
    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.CenterScreen
        ShowInTaskbar = False
        Size = New Size(360, 140)
        BackColor = Color.White
        Controls.Add(New Label With {.Text = ProgTitle() & vbLf & "Loading...", .Dock = DockStyle.Fill,
                                     .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font(FontFamily.GenericSansSerif, 14)})
    End Sub
End Class
