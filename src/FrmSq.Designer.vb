<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSq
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
        Me.components = New System.ComponentModel.Container()
        Me.ChkShowAnswer = New System.Windows.Forms.CheckBox()
        Me.ButNext = New System.Windows.Forms.Button()
        Me.TtpHtag = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButShow = New System.Windows.Forms.Button()
        Me.TabSq = New System.Windows.Forms.TabControl()
        Me.TabList = New System.Windows.Forms.TabPage()
        Me.GrdSq = New System.Windows.Forms.DataGridView()
        Me.TabQuiz = New System.Windows.Forms.TabPage()
        Me.PanSqQ = New System.Windows.Forms.Panel()
        Me.PicSqQ = New System.Windows.Forms.PictureBox()
        Me.CboTextx = New System.Windows.Forms.ComboBox()
        Me.PictureBoxHiliteText = New StudyPro.PictureBoxHilite()
        Me.PictureBoxHiliteSqA = New StudyPro.PictureBoxHilite()
        Me.TabSq.SuspendLayout()
        Me.TabList.SuspendLayout()
        CType(Me.GrdSq, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabQuiz.SuspendLayout()
        Me.PanSqQ.SuspendLayout()
        CType(Me.PicSqQ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ChkShowAnswer
        '
        Me.ChkShowAnswer.AutoSize = True
        Me.ChkShowAnswer.Location = New System.Drawing.Point(205, 33)
        Me.ChkShowAnswer.Name = "ChkShowAnswer"
        Me.ChkShowAnswer.Size = New System.Drawing.Size(124, 17)
        Me.ChkShowAnswer.TabIndex = 2
        Me.ChkShowAnswer.Text = "Always show answer"
        Me.ChkShowAnswer.UseVisualStyleBackColor = True
        '
        'ButNext
        '
        Me.ButNext.Location = New System.Drawing.Point(371, 29)
        Me.ButNext.Name = "ButNext"
        Me.ButNext.Size = New System.Drawing.Size(28, 23)
        Me.ButNext.TabIndex = 3
        Me.TtpHtag.SetToolTip(Me.ButNext, "Next Question")
        Me.ButNext.UseVisualStyleBackColor = True
        '
        'ButShow
        '
        Me.ButShow.Location = New System.Drawing.Point(340, 29)
        Me.ButShow.Name = "ButShow"
        Me.ButShow.Size = New System.Drawing.Size(28, 23)
        Me.ButShow.TabIndex = 6
        Me.TtpHtag.SetToolTip(Me.ButShow, "Show Answer")
        Me.ButShow.UseVisualStyleBackColor = True
        '
        'TabSq
        '
        Me.TabSq.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TabSq.Controls.Add(Me.TabList)
        Me.TabSq.Controls.Add(Me.TabQuiz)
        Me.TabSq.Location = New System.Drawing.Point(3, 33)
        Me.TabSq.Name = "TabSq"
        Me.TabSq.SelectedIndex = 0
        Me.TabSq.Size = New System.Drawing.Size(400, 284)
        Me.TabSq.TabIndex = 1
        '
        'TabList
        '
        Me.TabList.Controls.Add(Me.GrdSq)
        Me.TabList.Location = New System.Drawing.Point(4, 22)
        Me.TabList.Name = "TabList"
        Me.TabList.Padding = New System.Windows.Forms.Padding(3)
        Me.TabList.Size = New System.Drawing.Size(392, 258)
        Me.TabList.TabIndex = 0
        Me.TabList.Text = "List"
        Me.TabList.UseVisualStyleBackColor = True
        '
        'GrdSq
        '
        Me.GrdSq.AllowUserToAddRows = False
        Me.GrdSq.AllowUserToDeleteRows = False
        Me.GrdSq.AllowUserToResizeColumns = False
        Me.GrdSq.AllowUserToResizeRows = False
        Me.GrdSq.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GrdSq.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.GrdSq.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.GrdSq.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.GrdSq.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdSq.ColumnHeadersVisible = False
        Me.GrdSq.Location = New System.Drawing.Point(0, 0)
        Me.GrdSq.MultiSelect = False
        Me.GrdSq.Name = "GrdSq"
        Me.GrdSq.ReadOnly = True
        Me.GrdSq.RowHeadersVisible = False
        Me.GrdSq.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GrdSq.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.GrdSq.Size = New System.Drawing.Size(389, 252)
        Me.GrdSq.TabIndex = 0
        '
        'TabQuiz
        '
        Me.TabQuiz.Controls.Add(Me.PanSqQ)
        Me.TabQuiz.Location = New System.Drawing.Point(4, 22)
        Me.TabQuiz.Name = "TabQuiz"
        Me.TabQuiz.Padding = New System.Windows.Forms.Padding(3)
        Me.TabQuiz.Size = New System.Drawing.Size(392, 258)
        Me.TabQuiz.TabIndex = 1
        Me.TabQuiz.Text = "Quiz"
        Me.TabQuiz.UseVisualStyleBackColor = True
        '
        'PanSqQ
        '
        Me.PanSqQ.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanSqQ.AutoScroll = True
        Me.PanSqQ.BackColor = System.Drawing.Color.White
        Me.PanSqQ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanSqQ.Controls.Add(Me.PicSqQ)
        Me.PanSqQ.Location = New System.Drawing.Point(0, 0)
        Me.PanSqQ.Name = "PanSqQ"
        Me.PanSqQ.Size = New System.Drawing.Size(389, 378)
        Me.PanSqQ.TabIndex = 0
        '
        'PicSqQ
        '
        Me.PicSqQ.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicSqQ.BackColor = System.Drawing.Color.White
        Me.PicSqQ.Location = New System.Drawing.Point(3, 3)
        Me.PicSqQ.Name = "PicSqQ"
        Me.PicSqQ.Size = New System.Drawing.Size(381, 69)
        Me.PicSqQ.TabIndex = 0
        Me.PicSqQ.TabStop = False
        '
        'CboTextx
        '
        Me.CboTextx.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.CboTextx.DropDownHeight = 400
        Me.CboTextx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CboTextx.FormattingEnabled = True
        Me.CboTextx.IntegralHeight = False
        Me.CboTextx.Location = New System.Drawing.Point(3, 6)
        Me.CboTextx.Name = "CboTextx"
        Me.CboTextx.Size = New System.Drawing.Size(265, 21)
        Me.CboTextx.TabIndex = 0
        '
        'PictureBoxHiliteText
        '
        Me.PictureBoxHiliteText.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxHiliteText.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBoxHiliteText.Location = New System.Drawing.Point(405, 182)
        Me.PictureBoxHiliteText.Name = "PictureBoxHiliteText"
        Me.PictureBoxHiliteText.Size = New System.Drawing.Size(380, 135)
        Me.PictureBoxHiliteText.TabIndex = 5
        '
        'PictureBoxHiliteSqA
        '
        Me.PictureBoxHiliteSqA.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxHiliteSqA.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBoxHiliteSqA.Location = New System.Drawing.Point(405, 12)
        Me.PictureBoxHiliteSqA.Name = "PictureBoxHiliteSqA"
        Me.PictureBoxHiliteSqA.Size = New System.Drawing.Size(380, 164)
        Me.PictureBoxHiliteSqA.TabIndex = 4
        '
        'FrmSq
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(789, 320)
        Me.Controls.Add(Me.ButShow)
        Me.Controls.Add(Me.PictureBoxHiliteText)
        Me.Controls.Add(Me.PictureBoxHiliteSqA)
        Me.Controls.Add(Me.CboTextx)
        Me.Controls.Add(Me.ButNext)
        Me.Controls.Add(Me.ChkShowAnswer)
        Me.Controls.Add(Me.TabSq)
        Me.Name = "FrmSq"
        Me.ShowInTaskbar = False
        Me.TabSq.ResumeLayout(False)
        Me.TabList.ResumeLayout(False)
        CType(Me.GrdSq, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabQuiz.ResumeLayout(False)
        Me.PanSqQ.ResumeLayout(False)
        CType(Me.PicSqQ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ChkShowAnswer As CheckBox
    Friend WithEvents ButNext As Button
    Friend WithEvents TtpHtag As ToolTip
    Friend WithEvents TabSq As TabControl
    Friend WithEvents TabList As TabPage
    Friend WithEvents GrdSq As DataGridView
    Friend WithEvents TabQuiz As TabPage
    Friend WithEvents PanSqQ As Panel
    Friend WithEvents PicSqQ As PictureBox
    Friend WithEvents CboTextx As ComboBox
    Friend WithEvents PictureBoxHiliteSqA As PictureBoxHilite
    Friend WithEvents PictureBoxHiliteText As PictureBoxHilite
    Friend WithEvents ButShow As Button
End Class
