<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmChapterAnalysis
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
        Me.LsvExTextx = New StudyPro.ListViewEx()
        Me.LsvExAnalysis = New StudyPro.ListViewEx()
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
        Me.LsvExTextx.ReportFromContent = False
        Me.LsvExTextx.Size = New System.Drawing.Size(303, 316)
        Me.LsvExTextx.TabIndex = 0
        Me.LsvExTextx.Text = "ListViewEx"
        Me.LsvExTextx.UseCompatibleStateImageBehavior = False
        Me.LsvExTextx.View = System.Windows.Forms.View.Details
        '
        'LsvExAnalysis
        '
        Me.LsvExAnalysis.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LsvExAnalysis.CheckboxFromSelected = False
        Me.LsvExAnalysis.CheckboxStyle = StudyPro.ListViewEx.EnumCheckboxStyle.None
        Me.LsvExAnalysis.FullRowSelect = True
        Me.LsvExAnalysis.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.LsvExAnalysis.HideSelection = False
        Me.LsvExAnalysis.Initialized = False
        Me.LsvExAnalysis.LabelWrap = False
        Me.LsvExAnalysis.Location = New System.Drawing.Point(308, 0)
        Me.LsvExAnalysis.MultiSelect = False
        Me.LsvExAnalysis.Name = "LsvExAnalysis"
        Me.LsvExAnalysis.ReportFromContent = False
        Me.LsvExAnalysis.ShowItemToolTips = True
        Me.LsvExAnalysis.Size = New System.Drawing.Size(344, 316)
        Me.LsvExAnalysis.TabIndex = 1
        Me.LsvExAnalysis.Text = "ListViewEx"
        Me.LsvExAnalysis.UseCompatibleStateImageBehavior = False
        Me.LsvExAnalysis.View = System.Windows.Forms.View.Details
        '
        'FrmChapterAnalysis
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(652, 316)
        Me.Controls.Add(Me.LsvExTextx)
        Me.Controls.Add(Me.LsvExAnalysis)
        Me.Name = "FrmChapterAnalysis"
        Me.ShowInTaskbar = False
        Me.Tag = ""
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LsvExAnalysis As StudyPro.ListViewEx
    Friend WithEvents LsvExTextx As StudyPro.ListViewEx
End Class
