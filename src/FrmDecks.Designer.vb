<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDecks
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
        Me.PanBottom = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButCards = New System.Windows.Forms.Button()
        Me.ButListBookmarked = New System.Windows.Forms.Button()
        Me.ButListMissed = New System.Windows.Forms.Button()
        Me.ButListAll = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButExClose = New StudyPro.ButtonEx()
        Me.PanBar = New System.Windows.Forms.Panel()
        Me.GbxFlashcardsOptions = New System.Windows.Forms.GroupBox()
        Me.FlwOptions = New System.Windows.Forms.FlowLayoutPanel()
        Me.ChkHideRef = New System.Windows.Forms.CheckBox()
        Me.ChkHideAnswer = New System.Windows.Forms.CheckBox()
        Me.ChkQuoteBee = New System.Windows.Forms.CheckBox()
        Me.ChkShowPrompt = New System.Windows.Forms.CheckBox()
        Me.LabOptionsTimer = New System.Windows.Forms.Label()
        Me.UpdOptionsTimerSeconds = New System.Windows.Forms.NumericUpDown()
        Me.LabChoose = New System.Windows.Forms.Label()
        Me.ButExReset = New StudyPro.ButtonEx()
        Me.ButExDelete = New StudyPro.ButtonEx()
        Me.ButExAdd = New StudyPro.ButtonEx()
        Me.LsvExFile = New StudyPro.ListViewEx()
        Me.PanBottom.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GbxFlashcardsOptions.SuspendLayout()
        Me.FlwOptions.SuspendLayout()
        CType(Me.UpdOptionsTimerSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanBottom
        '
        Me.PanBottom.Controls.Add(Me.TableLayoutPanel2)
        Me.PanBottom.Controls.Add(Me.TableLayoutPanel1)
        Me.PanBottom.Controls.Add(Me.PanBar)
        Me.PanBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanBottom.Location = New System.Drawing.Point(0, 302)
        Me.PanBottom.Name = "PanBottom"
        Me.PanBottom.Size = New System.Drawing.Size(782, 54)
        Me.PanBottom.TabIndex = 99
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.00062!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.00062!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.00062!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 24.99813!))
        Me.TableLayoutPanel2.Controls.Add(Me.ButCards, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ButListBookmarked, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ButListMissed, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ButListAll, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(2, 5)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(576, 46)
        Me.TableLayoutPanel2.TabIndex = 11
        '
        'ButCards
        '
        Me.ButCards.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButCards.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButCards.Location = New System.Drawing.Point(435, 3)
        Me.ButCards.Name = "ButCards"
        Me.ButCards.Size = New System.Drawing.Size(138, 40)
        Me.ButCards.TabIndex = 104
        Me.ButCards.Text = "Flashcards"
        Me.ButCards.UseVisualStyleBackColor = True
        '
        'ButListBookmarked
        '
        Me.ButListBookmarked.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButListBookmarked.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButListBookmarked.Location = New System.Drawing.Point(291, 3)
        Me.ButListBookmarked.Name = "ButListBookmarked"
        Me.ButListBookmarked.Size = New System.Drawing.Size(138, 40)
        Me.ButListBookmarked.TabIndex = 14
        Me.ButListBookmarked.Text = "  List Bookmarked"
        Me.ButListBookmarked.UseVisualStyleBackColor = True
        '
        'ButListMissed
        '
        Me.ButListMissed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButListMissed.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButListMissed.Location = New System.Drawing.Point(147, 3)
        Me.ButListMissed.Name = "ButListMissed"
        Me.ButListMissed.Size = New System.Drawing.Size(138, 40)
        Me.ButListMissed.TabIndex = 13
        Me.ButListMissed.Text = "List Missed"
        Me.ButListMissed.UseVisualStyleBackColor = True
        '
        'ButListAll
        '
        Me.ButListAll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButListAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButListAll.Location = New System.Drawing.Point(3, 3)
        Me.ButListAll.Name = "ButListAll"
        Me.ButListAll.Size = New System.Drawing.Size(138, 40)
        Me.ButListAll.TabIndex = 12
        Me.ButListAll.Text = "List All"
        Me.ButListAll.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.ButExClose, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(698, 18)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(81, 33)
        Me.TableLayoutPanel1.TabIndex = 10
        '
        'ButExClose
        '
        Me.ButExClose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButExClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButExClose.Location = New System.Drawing.Point(3, 3)
        Me.ButExClose.Name = "ButExClose"
        Me.ButExClose.Size = New System.Drawing.Size(75, 27)
        Me.ButExClose.TabIndex = 1
        Me.ButExClose.Text = "Close"
        '
        'PanBar
        '
        Me.PanBar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanBar.Location = New System.Drawing.Point(0, 0)
        Me.PanBar.Name = "PanBar"
        Me.PanBar.Size = New System.Drawing.Size(100, 4)
        Me.PanBar.TabIndex = 9
        '
        'GbxFlashcardsOptions
        '
        Me.GbxFlashcardsOptions.Controls.Add(Me.FlwOptions)
        Me.GbxFlashcardsOptions.Controls.Add(Me.LabOptionsTimer)
        Me.GbxFlashcardsOptions.Controls.Add(Me.UpdOptionsTimerSeconds)
        Me.GbxFlashcardsOptions.Location = New System.Drawing.Point(584, 177)
        Me.GbxFlashcardsOptions.Name = "GbxFlashcardsOptions"
        Me.GbxFlashcardsOptions.Size = New System.Drawing.Size(193, 122)
        Me.GbxFlashcardsOptions.TabIndex = 101
        Me.GbxFlashcardsOptions.TabStop = False
        Me.GbxFlashcardsOptions.Text = "Flashcards Options"
        '
        'FlwOptions
        '
        Me.FlwOptions.Controls.Add(Me.ChkHideRef)
        Me.FlwOptions.Controls.Add(Me.ChkHideAnswer)
        Me.FlwOptions.Controls.Add(Me.ChkQuoteBee)
        Me.FlwOptions.Controls.Add(Me.ChkShowPrompt)
        Me.FlwOptions.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlwOptions.Location = New System.Drawing.Point(6, 43)
        Me.FlwOptions.Name = "FlwOptions"
        Me.FlwOptions.Size = New System.Drawing.Size(181, 76)
        Me.FlwOptions.TabIndex = 32
        '
        'ChkHideRef
        '
        Me.ChkHideRef.AutoSize = True
        Me.ChkHideRef.Location = New System.Drawing.Point(0, 0)
        Me.ChkHideRef.Margin = New System.Windows.Forms.Padding(0)
        Me.ChkHideRef.Name = "ChkHideRef"
        Me.ChkHideRef.Size = New System.Drawing.Size(166, 17)
        Me.ChkHideRef.TabIndex = 30
        Me.ChkHideRef.Text = "Hide entry when speech is on"
        Me.ChkHideRef.UseVisualStyleBackColor = True
        '
        'ChkHideAnswer
        '
        Me.ChkHideAnswer.AutoSize = True
        Me.ChkHideAnswer.Location = New System.Drawing.Point(0, 17)
        Me.ChkHideAnswer.Margin = New System.Windows.Forms.Padding(0)
        Me.ChkHideAnswer.Name = "ChkHideAnswer"
        Me.ChkHideAnswer.Size = New System.Drawing.Size(168, 17)
        Me.ChkHideAnswer.TabIndex = 31
        Me.ChkHideAnswer.Text = "Hide answer until I click Show"
        Me.ChkHideAnswer.UseVisualStyleBackColor = True
        '
        'ChkQuoteBee
        '
        Me.ChkQuoteBee.AutoSize = True
        Me.ChkQuoteBee.Location = New System.Drawing.Point(0, 34)
        Me.ChkQuoteBee.Margin = New System.Windows.Forms.Padding(0)
        Me.ChkQuoteBee.Name = "ChkQuoteBee"
        Me.ChkQuoteBee.Size = New System.Drawing.Size(107, 17)
        Me.ChkQuoteBee.TabIndex = 32
        Me.ChkQuoteBee.Text = "Quote Bee Mode"
        Me.ChkQuoteBee.UseVisualStyleBackColor = True
        '
        'ChkShowPrompt
        '
        Me.ChkShowPrompt.AutoSize = True
        Me.ChkShowPrompt.Location = New System.Drawing.Point(0, 51)
        Me.ChkShowPrompt.Margin = New System.Windows.Forms.Padding(0)
        Me.ChkShowPrompt.Name = "ChkShowPrompt"
        Me.ChkShowPrompt.Size = New System.Drawing.Size(89, 17)
        Me.ChkShowPrompt.TabIndex = 33
        Me.ChkShowPrompt.Text = "Show Prompt"
        Me.ChkShowPrompt.UseVisualStyleBackColor = True
        '
        'LabOptionsTimer
        '
        Me.LabOptionsTimer.AutoSize = True
        Me.LabOptionsTimer.Location = New System.Drawing.Point(7, 19)
        Me.LabOptionsTimer.Name = "LabOptionsTimer"
        Me.LabOptionsTimer.Size = New System.Drawing.Size(81, 13)
        Me.LabOptionsTimer.TabIndex = 26
        Me.LabOptionsTimer.Text = "Timer Seconds:"
        '
        'UpdOptionsTimerSeconds
        '
        Me.UpdOptionsTimerSeconds.BackColor = System.Drawing.SystemColors.Window
        Me.UpdOptionsTimerSeconds.Location = New System.Drawing.Point(94, 17)
        Me.UpdOptionsTimerSeconds.Maximum = New Decimal(New Integer() {40, 0, 0, 0})
        Me.UpdOptionsTimerSeconds.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.UpdOptionsTimerSeconds.Name = "UpdOptionsTimerSeconds"
        Me.UpdOptionsTimerSeconds.ReadOnly = True
        Me.UpdOptionsTimerSeconds.Size = New System.Drawing.Size(43, 20)
        Me.UpdOptionsTimerSeconds.TabIndex = 25
        Me.UpdOptionsTimerSeconds.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'LabChoose
        '
        Me.LabChoose.AutoSize = True
        Me.LabChoose.Location = New System.Drawing.Point(5, 17)
        Me.LabChoose.Name = "LabChoose"
        Me.LabChoose.Size = New System.Drawing.Size(82, 13)
        Me.LabChoose.TabIndex = 103
        Me.LabChoose.Text = "Choose a deck:"
        '
        'ButExReset
        '
        Me.ButExReset.Location = New System.Drawing.Point(503, 3)
        Me.ButExReset.Margin = New System.Windows.Forms.Padding(1)
        Me.ButExReset.Name = "ButExReset"
        Me.ButExReset.Size = New System.Drawing.Size(75, 27)
        Me.ButExReset.TabIndex = 3
        Me.ButExReset.Text = "&Reset"
        Me.ButExReset.UseVisualStyleBackColor = True
        '
        'ButExDelete
        '
        Me.ButExDelete.Location = New System.Drawing.Point(426, 3)
        Me.ButExDelete.Margin = New System.Windows.Forms.Padding(1)
        Me.ButExDelete.Name = "ButExDelete"
        Me.ButExDelete.Size = New System.Drawing.Size(75, 27)
        Me.ButExDelete.TabIndex = 2
        Me.ButExDelete.Text = "&Delete"
        Me.ButExDelete.UseVisualStyleBackColor = True
        '
        'ButExAdd
        '
        Me.ButExAdd.Location = New System.Drawing.Point(349, 3)
        Me.ButExAdd.Margin = New System.Windows.Forms.Padding(1)
        Me.ButExAdd.Name = "ButExAdd"
        Me.ButExAdd.Size = New System.Drawing.Size(75, 27)
        Me.ButExAdd.TabIndex = 1
        Me.ButExAdd.Text = "&Add..."
        Me.ButExAdd.UseVisualStyleBackColor = True
        '
        'LsvExFile
        '
        Me.LsvExFile.CheckboxFromSelected = False
        Me.LsvExFile.CheckboxStyle = StudyPro.ListViewEx.EnumCheckboxStyle.None
        Me.LsvExFile.FullRowSelect = True
        Me.LsvExFile.HideSelection = False
        Me.LsvExFile.Initialized = False
        Me.LsvExFile.LabelWrap = False
        Me.LsvExFile.Location = New System.Drawing.Point(5, 33)
        Me.LsvExFile.MultiSelect = False
        Me.LsvExFile.Name = "LsvExFile"
        Me.LsvExFile.ReportEndOfPage = False
        Me.LsvExFile.ReportFromContent = False
        Me.LsvExFile.Size = New System.Drawing.Size(573, 266)
        Me.LsvExFile.TabIndex = 0
        Me.LsvExFile.Text = "ListViewEx"
        Me.LsvExFile.UseCompatibleStateImageBehavior = False
        Me.LsvExFile.View = System.Windows.Forms.View.Details
        '
        'FrmDecks
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(782, 356)
        Me.Controls.Add(Me.ButExReset)
        Me.Controls.Add(Me.ButExDelete)
        Me.Controls.Add(Me.ButExAdd)
        Me.Controls.Add(Me.LabChoose)
        Me.Controls.Add(Me.GbxFlashcardsOptions)
        Me.Controls.Add(Me.PanBottom)
        Me.Controls.Add(Me.LsvExFile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmDecks"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Decks"
        Me.PanBottom.ResumeLayout(False)
        Me.PanBottom.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GbxFlashcardsOptions.ResumeLayout(False)
        Me.GbxFlashcardsOptions.PerformLayout()
        Me.FlwOptions.ResumeLayout(False)
        Me.FlwOptions.PerformLayout()
        CType(Me.UpdOptionsTimerSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButExAdd As StudyPro.ButtonEx
    Friend WithEvents ButExDelete As StudyPro.ButtonEx
    Friend WithEvents ButExReset As StudyPro.ButtonEx
    Friend WithEvents LsvExFile As StudyPro.ListViewEx
    Friend WithEvents PanBottom As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButExClose As StudyPro.ButtonEx
    Friend WithEvents PanBar As System.Windows.Forms.Panel
    Friend WithEvents GbxFlashcardsOptions As System.Windows.Forms.GroupBox
    Friend WithEvents LabOptionsTimer As System.Windows.Forms.Label
    Friend WithEvents UpdOptionsTimerSeconds As System.Windows.Forms.NumericUpDown
    Friend WithEvents ChkHideRef As System.Windows.Forms.CheckBox
    Friend WithEvents ChkHideAnswer As System.Windows.Forms.CheckBox
    Friend WithEvents FlwOptions As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ChkQuoteBee As System.Windows.Forms.CheckBox
    Friend WithEvents ChkShowPrompt As System.Windows.Forms.CheckBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabChoose As System.Windows.Forms.Label
    Friend WithEvents ButListBookmarked As System.Windows.Forms.Button
    Friend WithEvents ButListMissed As System.Windows.Forms.Button
    Friend WithEvents ButListAll As System.Windows.Forms.Button
    Friend WithEvents ButCards As System.Windows.Forms.Button
End Class
