''' <summary>
''' Progress dialog whose label comes from MessageText for PublicMessage, which must be set before
''' it loads. Loading clears ModCommon.ProgressCanceled and hides Cancel for Uploading. Clicking
''' Cancel shows a canceling message, sets the flag for other code to read, and disposes the form.
''' </summary>
Friend Class FrmProgress
  Public PublicMessage As ModCommon.EnumMessage

  Private Sub FrmProgress_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
    ModCommon.ButtonExInit(Me)

    ButExCancel.Image = ModCommon.ImageListGetImage(FrmBitmaps.Iml16x16, "DialogCancel_White")

    ModCommon.ProgressCanceled = False

    Select Case PublicMessage
      Case EnumMessage.Printing, EnumMessage.Proofing, EnumMessage.Downloading
        'Stay visible

      Case EnumMessage.Uploading
          ButExCancel.Visible = False

    End Select

    LabMessage.Text = MessageText(CStr(PublicMessage))

    Me.Show()
    Me.Refresh()
  End Sub

  Private Sub ButExCancel_Click(sender As Object, e As EventArgs) Handles ButExCancel.Click
    UpdateMessage(True, "Canceling...", False)
    ProgressCanceled = True

    Me.Dispose()
  End Sub

End Class
