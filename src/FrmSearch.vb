''' <summary>
''' Search window configured by the caller through its public fields, which must be set before it is
''' shown. Load copies them into the TextSearch1 control and calls Initialize before assigning the
''' key. Popup style makes a short window without minimize or maximize buttons. Escape closes the
''' window, and closing disposes it.
''' </summary>
Friend Class FrmSearch

  Public PublicShowOutOfRange As Boolean
  Public PublicKey As String
  Public PublicStyle As EnumSearchStyle
  Public PublicRange As ModSt.StructRange

  Private Sub FrmSearch_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
  End Sub

  Private Sub FrmSearch_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    Me.Dispose()
  End Sub

  Private Sub FrmSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    Select Case e.KeyCode
      Case Keys.Escape
        Me.Close()
    End Select
  End Sub

  Private Sub FrmSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    FrmInit(Me, FrmBitmaps.Iml64x64.Images("Search_64.png"), "Search", Nothing, Nothing)
    If PublicStyle = EnumSearchStyle.Popup Then
      MinimizeBox = False
      MaximizeBox = False
      Me.Height = 200
    End If
    With TextSearch1
      .Range1.dx = PublicRange
      .Range1.ShowBreakdownFromTo = ForceBreakdownMode
      ' Breakdown mode shows the breakdown from/to selectors and hides chapters; otherwise
      ' chapters are shown instead.
      .Range1.ShowChapters = Not ForceBreakdownMode
      .ChkShowOutOfRange.Checked = PublicShowOutOfRange
      .Style = PublicStyle
      .Initialize()
      .Key = PublicKey
    End With
  End Sub

End Class
