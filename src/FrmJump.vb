''' <summary>
''' Shows the entries reached from the current range in the rich text box, ordered either
''' chronologically or alphabetically. Loading sets up the range control from saved settings and
''' renders once. After that, both the radio buttons and range changes re-render through
''' JumpProcess. Loaded stays False until the first render finishes, so radio changes made during
''' loading cause no extra renders.
''' </summary>
Public Class FrmJump

    Private Loaded As Boolean

    Private Sub FrmJump_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    Private Sub FrmJump_Load(sender As Object, e As EventArgs) Handles Me.Load
        With Me.Range1
            .Save = True
            .dx = RangeFromSettings(EnumSettingsRangeFileType.Main)
            .ShowRangeFilter = ModCommon.OrgcodexNotIn(ModCommon.EnumOrgcodex.UPCSR, ModCommon.EnumOrgcodex.UPCJR)
            .Visible = True
            .Initialize()
        End With
        JumpProcess()
        Me.Loaded = True
    End Sub

    Private Sub RadJump_CheckedChanged(sender As Object, e As EventArgs) Handles _
    RadJumpByVerse.CheckedChanged, _
    RadJumpByAlpha.CheckedChanged
        Dim RadJump As RadioButton = DirectCast(sender, RadioButton)
        ' The Checked test skips the event raised by the button being unchecked, so switching
        ' between the two buttons renders only once.
        If Me.Loaded And RadJump.Checked Then
            JumpProcess()
        End If
    End Sub

    Private Sub Range1_RangeChanged() Handles Range1.RangeChanged
        JumpProcess()
    End Sub

    Private Sub JumpProcess()
        ModCommon.UpdateCursor(True, Cursors.WaitCursor)
        ModCommon.UpdateMessage(True, EnumMessageAction.ShowUpdate, False)
        Dim Config As EnumJumpConfig = EnumJumpConfig.Chronological
        If Me.RadJumpByAlpha.Checked Then Config = EnumJumpConfig.Alphabetical
        Dim JumpRefxs() As Integer = RangeRefxs(Me.Range1.dx, True)
        ' When the range yields no references, the box keeps its previous contents, but the status
        ' message and cursor are still reset.
        If JumpRefxs IsNot Nothing Then
            Dim Entrys() As StructEntry = JumpToEntry(JumpRefxs, Config, False, "")
            Dim dx As New StructRange
            RtxDisplay(Me.RtxExJump, dx, Entrys, True, False, False, False, False, False, ModRtz.EnumHiliteStyle.KeywordsSquareInverse, 12.0F)
        End If
        ModCommon.UpdateMessage(True, EnumMessageAction.ShowReady, False)
        ModCommon.UpdateCursor(True, Cursors.Default)
    End Sub

End Class
