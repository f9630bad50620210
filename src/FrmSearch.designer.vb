<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSearch
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.TextSearch1 = New StudyPro.TextSearch()
    Me.SuspendLayout()
    '
    'TextSearch1
    '
    Me.TextSearch1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TextSearch1.BackColor = System.Drawing.SystemColors.Control
    Me.TextSearch1.Location = New System.Drawing.Point(0, 0)
    Me.TextSearch1.Name = "TextSearch1"
    Me.TextSearch1.RefUnderlineFlag = False
    Me.TextSearch1.Size = New System.Drawing.Size(651, 377)
    Me.TextSearch1.Style = StudyPro.ModSearch.EnumSearchStyle.Full
    Me.TextSearch1.TabIndex = 0
    '
    'FrmSearch
    '
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
    Me.ClientSize = New System.Drawing.Size(651, 378)
    Me.Controls.Add(Me.TextSearch1)
    Me.KeyPreview = True
    Me.Name = "FrmSearch"
    Me.ShowInTaskbar = False
    Me.Tag = ""
    Me.ResumeLayout(False)

  End Sub

  Friend WithEvents TextSearch1 As StudyPro.TextSearch
End Class
