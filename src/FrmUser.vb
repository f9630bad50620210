''' <summary>
''' Asked on the first start: the user's organization (one of ProgInfo.Orgcodes) and division. OK saves
''' the organization in SettingsUser and the division in the global settings (slot 0).
''' </summary>
Public Class FrmUser
    Inherits Form

    ''' <summary>
    ''' A drop-down list, so the organization can only be one of the loaded codes, never typed text.
    ''' </summary>
    Friend WithEvents CboOrg As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(110, 16), .Width = 200}
    Friend TxtDivision As New TextBox With {.Location = New Point(110, 50), .Width = 200}
    ''' <summary>
    ''' OK starts disabled and only a chosen organization enables it, so its click finds an item to
    ''' save.
    ''' </summary>
    Friend WithEvents ButOk As New Button With {.Text = "OK", .Location = New Point(154, 90), .Enabled = False}
    ''' <summary>
    ''' Cancel closes the dialog through its DialogResult and CancelButton without saving anything.
    ''' </summary>
    Friend ButCancel As New Button With {.Text = "Cancel", .Location = New Point(235, 90), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = ProgTitle() & " User"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        MaximizeBox = False : MinimizeBox = False
        ClientSize = New Size(330, 130)
        Controls.AddRange({New Label With {.Text = "Organization:", .Location = New Point(12, 19), .AutoSize = True}, CboOrg,
                           New Label With {.Text = "Division:", .Location = New Point(12, 53), .AutoSize = True}, TxtDivision,
                           ButOk, ButCancel})
        ' Orgcodes is slash-separated and empty entries are dropped, so "A/B//C/" gives the three
        ' items A, B and C.
        CboOrg.Items.AddRange(ProgInfo.Orgcodes.Split({"/"c}, StringSplitOptions.RemoveEmptyEntries))
        AcceptButton = ButOk : CancelButton = ButCancel
    End Sub

    Private Sub CboOrg_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboOrg.SelectedIndexChanged
        ' Any selection enables OK; an index of -1 (nothing chosen) disables it.
        ButOk.Enabled = CboOrg.SelectedIndex >= 0
    End Sub

    Private Sub ButOk_Click(sender As Object, e As EventArgs) Handles ButOk.Click
        ' The division may be left empty; only its surrounding spaces are trimmed before it is
        ' stored.
        SettingsUser(0, 0).Str = CStr(CboOrg.SelectedItem)
        ModSettings.SettingsGlobal(0, ModSettings.EnumSettingsGlobal.Division).Str = TxtDivision.Text.Trim
        ' Setting DialogResult closes the modal dialog and reports OK to its caller.
        DialogResult = DialogResult.OK
    End Sub
End Class
