<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmQuote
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
        Me.RtxVerse = New System.Windows.Forms.RichTextBox()
        Me.ChkRepeat = New System.Windows.Forms.CheckBox()
        Me.ButPlay = New System.Windows.Forms.Button()
        Me.ButHalt = New System.Windows.Forms.Button()
        Me.CboTextx = New System.Windows.Forms.ComboBox()
        Me.LsvExVerse = New StudyPro.ListViewEx()
        Me.SuspendLayout()
        '
        'RtxVerse
        '
        Me.RtxVerse.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RtxVerse.HideSelection = False
        Me.RtxVerse.Location = New System.Drawing.Point(213, 31)
        Me.RtxVerse.Name = "RtxVerse"
        Me.RtxVerse.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedBoth
        Me.RtxVerse.Size = New System.Drawing.Size(426, 282)
        Me.RtxVerse.TabIndex = 0
        Me.RtxVerse.TabStop = False
        Me.RtxVerse.Text = ""
        '
        'ChkRepeat
        '
        Me.ChkRepeat.AutoSize = True
        Me.ChkRepeat.Location = New System.Drawing.Point(277, 8)
        Me.ChkRepeat.Name = "ChkRepeat"
        Me.ChkRepeat.Size = New System.Drawing.Size(61, 17)
        Me.ChkRepeat.TabIndex = 4
        Me.ChkRepeat.Text = "Repeat"
        Me.ChkRepeat.UseVisualStyleBackColor = True
        '
        'ButPlay
        '
        Me.ButPlay.Location = New System.Drawing.Point(213, 2)
        Me.ButPlay.Name = "ButPlay"
        Me.ButPlay.Size = New System.Drawing.Size(26, 26)
        Me.ButPlay.TabIndex = 2
        Me.ButPlay.UseVisualStyleBackColor = True
        '
        'ButHalt
        '
        Me.ButHalt.Location = New System.Drawing.Point(245, 2)
        Me.ButHalt.Name = "ButHalt"
        Me.ButHalt.Size = New System.Drawing.Size(26, 26)
        Me.ButHalt.TabIndex = 3
        Me.ButHalt.UseVisualStyleBackColor = True
        '
        'CboTextx
        '
        Me.CboTextx.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.CboTextx.DropDownHeight = 400
        Me.CboTextx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboTextx.FormattingEnabled = True
        Me.CboTextx.IntegralHeight = False
        Me.CboTextx.Location = New System.Drawing.Point(3, 8)
        Me.CboTextx.Name = "CboTextx"
        Me.CboTextx.Size = New System.Drawing.Size(204, 21)
        Me.CboTextx.TabIndex = 0
        '
        'LsvExVerse
        '
        Me.LsvExVerse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LsvExVerse.CheckBoxes = True
        Me.LsvExVerse.CheckboxFromSelected = True
        Me.LsvExVerse.CheckboxStyle = StudyPro.ListViewEx.EnumCheckboxStyle.None
        Me.LsvExVerse.FullRowSelect = True
        Me.LsvExVerse.HideSelection = False
        Me.LsvExVerse.Initialized = False
        Me.LsvExVerse.LabelWrap = False
        Me.LsvExVerse.Location = New System.Drawing.Point(3, 31)
        Me.LsvExVerse.MultiSelect = False
        Me.LsvExVerse.Name = "LsvExVerse"
        Me.LsvExVerse.Size = New System.Drawing.Size(204, 282)
        Me.LsvExVerse.TabIndex = 5
        Me.LsvExVerse.Text = "ListViewEx"
        Me.LsvExVerse.UseCompatibleStateImageBehavior = False
        Me.LsvExVerse.View = System.Windows.Forms.View.Details
        '
        'FrmQuote
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(642, 316)
        Me.Controls.Add(Me.LsvExVerse)
        Me.Controls.Add(Me.CboTextx)
        Me.Controls.Add(Me.ButHalt)
        Me.Controls.Add(Me.ButPlay)
        Me.Controls.Add(Me.ChkRepeat)
        Me.Controls.Add(Me.RtxVerse)
        Me.Name = "FrmQuote"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents RtxVerse As RichTextBox
    Friend WithEvents ChkRepeat As CheckBox
    Friend WithEvents ButPlay As Button
    Friend WithEvents ButHalt As Button
    Friend WithEvents CboTextx As ComboBox
    Friend WithEvents LsvExVerse As ListViewEx
End Class
