<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmText
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.RtxText = New System.Windows.Forms.RichTextBox()
        Me.SuspendLayout()
        '
        'RtxText
        '
        Me.RtxText.BackColor = System.Drawing.SystemColors.Info
        Me.RtxText.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RtxText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RtxText.Location = New System.Drawing.Point(0, 0)
        Me.RtxText.Name = "RtxText"
        Me.RtxText.ReadOnly = True
        Me.RtxText.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.RtxText.Size = New System.Drawing.Size(384, 121)
        Me.RtxText.TabIndex = 0
        Me.RtxText.TabStop = False
        Me.RtxText.Text = ""
        '
        'FrmText
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(384, 121)
        Me.Controls.Add(Me.RtxText)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmText"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Text"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents RtxText As System.Windows.Forms.RichTextBox
End Class
