<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmScripture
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
        Me.components = New System.ComponentModel.Container()
        Me.TtpHtag = New System.Windows.Forms.ToolTip(Me.components)
        Me.LsvExTextx = New StudyPro.ListViewEx()
        Me.RtxExScripture = New StudyPro.RichTextBoxEx()
        Me.SuspendLayout()
        '
        'LsvExTextx
        '
        Me.LsvExTextx.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LsvExTextx.CheckBoxes = True
        Me.LsvExTextx.CheckboxFromSelected = True
        Me.LsvExTextx.CheckboxStyle = StudyPro.ListViewEx.EnumCheckboxStyle.Radio
        Me.LsvExTextx.FullRowSelect = True
        Me.LsvExTextx.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.LsvExTextx.HideSelection = False
        Me.LsvExTextx.Initialized = False
        Me.LsvExTextx.LabelWrap = False
        Me.LsvExTextx.Location = New System.Drawing.Point(1, 0)
        Me.LsvExTextx.MultiSelect = False
        Me.LsvExTextx.Name = "LsvExTextx"
        Me.LsvExTextx.ReportEndOfPage = False
        Me.LsvExTextx.ReportFromContent = False
        Me.LsvExTextx.Size = New System.Drawing.Size(207, 316)
        Me.LsvExTextx.TabIndex = 0
        Me.LsvExTextx.Text = "ListViewEx"
        Me.LsvExTextx.UseCompatibleStateImageBehavior = False
        Me.LsvExTextx.View = System.Windows.Forms.View.Details
        '
        'RtxExScripture
        '
        Me.RtxExScripture.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RtxExScripture.BackColor = System.Drawing.SystemColors.Window
        Me.RtxExScripture.HideSelection = False
        Me.RtxExScripture.Location = New System.Drawing.Point(212, 0)
        Me.RtxExScripture.Name = "RtxExScripture"
        Me.RtxExScripture.ReadOnly = True
        Me.RtxExScripture.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.RtxExScripture.Size = New System.Drawing.Size(430, 316)
        Me.RtxExScripture.TabIndex = 1
        Me.RtxExScripture.TabStop = False
        Me.RtxExScripture.Text = ""
        '
        'FrmScripture
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(642, 316)
        Me.Controls.Add(Me.LsvExTextx)
        Me.Controls.Add(Me.RtxExScripture)
        Me.Name = "FrmScripture"
        Me.ShowInTaskbar = False
        Me.Tag = "scripture"
        Me.Text = "Scripture Browser"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents RtxExScripture As StudyPro.RichTextBoxEx
    Friend WithEvents TtpHtag As System.Windows.Forms.ToolTip
    Friend WithEvents LsvExTextx As StudyPro.ListViewEx
End Class
