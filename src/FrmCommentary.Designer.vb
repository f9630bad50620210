<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCommentary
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
        Me.RtxCommentary = New System.Windows.Forms.RichTextBox()
        Me.LsvTextx = New StudyPro.ListViewEx()
        Me.SuspendLayout()
        '
        'RtxCommentary
        '
        Me.RtxCommentary.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RtxCommentary.BackColor = System.Drawing.SystemColors.Window
        Me.RtxCommentary.HideSelection = False
        Me.RtxCommentary.Location = New System.Drawing.Point(268, 3)
        Me.RtxCommentary.Name = "RtxCommentary"
        Me.RtxCommentary.ReadOnly = True
        Me.RtxCommentary.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.RtxCommentary.Size = New System.Drawing.Size(374, 308)
        Me.RtxCommentary.TabIndex = 1
        Me.RtxCommentary.TabStop = False
        Me.RtxCommentary.Text = ""
        '
        'LsvTextx
        '
        Me.LsvTextx.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LsvTextx.CheckBoxes = True
        Me.LsvTextx.CheckboxFromSelected = True
        Me.LsvTextx.CheckboxStyle = StudyPro.ListViewEx.EnumCheckboxStyle.Radio
        Me.LsvTextx.FullRowSelect = True
        Me.LsvTextx.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.LsvTextx.HideSelection = False
        Me.LsvTextx.Initialized = False
        Me.LsvTextx.LabelWrap = False
        Me.LsvTextx.Location = New System.Drawing.Point(2, 3)
        Me.LsvTextx.MultiSelect = False
        Me.LsvTextx.Name = "LsvTextx"
        Me.LsvTextx.Size = New System.Drawing.Size(260, 308)
        Me.LsvTextx.TabIndex = 0
        Me.LsvTextx.Text = "ListViewEx"
        Me.LsvTextx.UseCompatibleStateImageBehavior = False
        Me.LsvTextx.View = System.Windows.Forms.View.Details
        '
        'FrmCommentary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(642, 316)
        Me.Controls.Add(Me.LsvTextx)
        Me.Controls.Add(Me.RtxCommentary)
        Me.Name = "FrmCommentary"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents RtxCommentary As System.Windows.Forms.RichTextBox
    Friend WithEvents LsvTextx As StudyPro.ListViewEx
End Class
