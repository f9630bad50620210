<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmJump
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmJump))
        Me.RadJumpByVerse = New System.Windows.Forms.RadioButton()
        Me.RadJumpByAlpha = New System.Windows.Forms.RadioButton()
        Me.RtxExJump = New StudyPro.RichTextBoxEx()
        Me.Range1 = New StudyPro.Range()
        Me.SuspendLayout()
        '
        'RadJumpByVerse
        '
        Me.RadJumpByVerse.AutoSize = True
        Me.RadJumpByVerse.Checked = True
        Me.RadJumpByVerse.Location = New System.Drawing.Point(227, 3)
        Me.RadJumpByVerse.Name = "RadJumpByVerse"
        Me.RadJumpByVerse.Size = New System.Drawing.Size(81, 17)
        Me.RadJumpByVerse.TabIndex = 9
        Me.RadJumpByVerse.TabStop = True
        Me.RadJumpByVerse.Text = "Verse Order"
        Me.RadJumpByVerse.UseVisualStyleBackColor = True
        '
        'RadJumpByAlpha
        '
        Me.RadJumpByAlpha.AutoSize = True
        Me.RadJumpByAlpha.Location = New System.Drawing.Point(227, 26)
        Me.RadJumpByAlpha.Name = "RadJumpByAlpha"
        Me.RadJumpByAlpha.Size = New System.Drawing.Size(81, 17)
        Me.RadJumpByAlpha.TabIndex = 10
        Me.RadJumpByAlpha.Text = "Alpha Order"
        Me.RadJumpByAlpha.UseVisualStyleBackColor = True
        '
        'RtxExJump
        '
        Me.RtxExJump.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
                    Or System.Windows.Forms.AnchorStyles.Left)  _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RtxExJump.Location = New System.Drawing.Point(3, 118)
        Me.RtxExJump.Name = "RtxExJump"
        Me.RtxExJump.Size = New System.Drawing.Size(635, 195)
        Me.RtxExJump.TabIndex = 8
        Me.RtxExJump.Text = ""
        '
        'Range1
        '
        Me.Range1.BackColor = System.Drawing.Color.Transparent
        Me.Range1.EnableBreakdown = True
        Me.Range1.EnableChapters = True
        Me.Range1.EnableCustom = True
        Me.Range1.EnableRangeFilter = True
        Me.Range1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Range1.Location = New System.Drawing.Point(3, 3)
        Me.Range1.Name = "Range1"
        Me.Range1.RangeFilter = 0
        Me.Range1.ShowBreakdown = True
        Me.Range1.ShowBreakdownFromTo = False
        Me.Range1.ShowBreakdownUnits = False
        Me.Range1.ShowChapters = True
        Me.Range1.ShowChaptersMulti = True
        Me.Range1.ShowCustom = True
        Me.Range1.ShowCustomVerses = True
        Me.Range1.ShowXP5 = False
        Me.Range1.ShowRangeFilter = True
        Me.Range1.Size = New System.Drawing.Size(206, 109)
        Me.Range1.TabIndex = 7
        Me.Range1.Visible = False
        '
        'FrmJump
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(642, 316)
        Me.Controls.Add(Me.RadJumpByAlpha)
        Me.Controls.Add(Me.RadJumpByVerse)
        Me.Controls.Add(Me.RtxExJump)
        Me.Controls.Add(Me.Range1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmJump"
        Me.ShowInTaskbar = False
        Me.Tag = ""
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Range1 As Range
    Friend WithEvents RtxExJump As RichTextBoxEx
    Friend WithEvents RadJumpByVerse As System.Windows.Forms.RadioButton
    Friend WithEvents RadJumpByAlpha As System.Windows.Forms.RadioButton
End Class
