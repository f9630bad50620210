<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFlashCardsFile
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
        Me.ButExNew = New StudyPro.ButtonEx()
        Me.ButExDelete = New StudyPro.ButtonEx()
        Me.ButExReset = New StudyPro.ButtonEx()
        Me.PanBottom = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButExQuiz = New StudyPro.ButtonEx()
        Me.ButExCancel = New StudyPro.ButtonEx()
        Me.PanBar = New System.Windows.Forms.Panel()
        Me.GbxOptions = New System.Windows.Forms.GroupBox()
        Me.FlwOptions = New System.Windows.Forms.FlowLayoutPanel()
        Me.ChkHideRef = New System.Windows.Forms.CheckBox()
        Me.ChkHideAnswer = New System.Windows.Forms.CheckBox()
        Me.ChkQuoteBee = New System.Windows.Forms.CheckBox()
        Me.LabOptionsOrder = New System.Windows.Forms.Label()
        Me.RadOptionsOrderRandom = New System.Windows.Forms.RadioButton()
        Me.RadOptionsOrderOriginal = New System.Windows.Forms.RadioButton()
        Me.LabOptionsTimer = New System.Windows.Forms.Label()
        Me.UpdOptionsTimerSeconds = New System.Windows.Forms.NumericUpDown()
        Me.LsvExFile = New StudyPro.ListViewEx()
        Me.ChkShowPrompt = New System.Windows.Forms.CheckBox()
        Me.PanBottom.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GbxOptions.SuspendLayout()
        Me.FlwOptions.SuspendLayout()
        CType(Me.UpdOptionsTimerSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButExNew
        '
        Me.ButExNew.Location = New System.Drawing.Point(5, 7)
        Me.ButExNew.Name = "ButExNew"
        Me.ButExNew.Size = New System.Drawing.Size(75, 27)
        Me.ButExNew.TabIndex = 1
        Me.ButExNew.Text = "&New..."
        Me.ButExNew.UseVisualStyleBackColor = True
        '
        'ButExDelete
        '
        Me.ButExDelete.Location = New System.Drawing.Point(86, 7)
        Me.ButExDelete.Name = "ButExDelete"
        Me.ButExDelete.Size = New System.Drawing.Size(75, 27)
        Me.ButExDelete.TabIndex = 2
        Me.ButExDelete.Text = "&Delete"
        Me.ButExDelete.UseVisualStyleBackColor = True
        '
        'ButExReset
        '
        Me.ButExReset.Location = New System.Drawing.Point(167, 7)
        Me.ButExReset.Name = "ButExReset"
        Me.ButExReset.Size = New System.Drawing.Size(75, 27)
        Me.ButExReset.TabIndex = 3
        Me.ButExReset.Text = "&Reset"
        Me.ButExReset.UseVisualStyleBackColor = True
        '
        'PanBottom
        '
        Me.PanBottom.Controls.Add(Me.TableLayoutPanel1)
        Me.PanBottom.Controls.Add(Me.PanBar)
        Me.PanBottom.Controls.Add(Me.ButExReset)
        Me.PanBottom.Controls.Add(Me.ButExNew)
        Me.PanBottom.Controls.Add(Me.ButExDelete)
        Me.PanBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanBottom.Location = New System.Drawing.Point(0, 316)
        Me.PanBottom.Name = "PanBottom"
        Me.PanBottom.Size = New System.Drawing.Size(714, 40)
        Me.PanBottom.TabIndex = 99
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ButExQuiz, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ButExCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(549, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(162, 33)
        Me.TableLayoutPanel1.TabIndex = 10
        '
        'ButExQuiz
        '
        Me.ButExQuiz.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButExQuiz.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButExQuiz.Location = New System.Drawing.Point(3, 3)
        Me.ButExQuiz.Name = "ButExQuiz"
        Me.ButExQuiz.Size = New System.Drawing.Size(75, 27)
        Me.ButExQuiz.TabIndex = 0
        Me.ButExQuiz.Text = "Quiz"
        '
        'ButExCancel
        '
        Me.ButExCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButExCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButExCancel.Location = New System.Drawing.Point(84, 3)
        Me.ButExCancel.Name = "ButExCancel"
        Me.ButExCancel.Size = New System.Drawing.Size(75, 27)
        Me.ButExCancel.TabIndex = 1
        Me.ButExCancel.Text = "Cancel"
        '
        'PanBar
        '
        Me.PanBar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanBar.Location = New System.Drawing.Point(0, 0)
        Me.PanBar.Name = "PanBar"
        Me.PanBar.Size = New System.Drawing.Size(100, 4)
        Me.PanBar.TabIndex = 9
        '
        'GbxOptions
        '
        Me.GbxOptions.Controls.Add(Me.FlwOptions)
        Me.GbxOptions.Controls.Add(Me.LabOptionsOrder)
        Me.GbxOptions.Controls.Add(Me.RadOptionsOrderRandom)
        Me.GbxOptions.Controls.Add(Me.RadOptionsOrderOriginal)
        Me.GbxOptions.Controls.Add(Me.LabOptionsTimer)
        Me.GbxOptions.Controls.Add(Me.UpdOptionsTimerSeconds)
        Me.GbxOptions.Location = New System.Drawing.Point(515, 5)
        Me.GbxOptions.Name = "GbxOptions"
        Me.GbxOptions.Size = New System.Drawing.Size(193, 189)
        Me.GbxOptions.TabIndex = 101
        Me.GbxOptions.TabStop = False
        Me.GbxOptions.Text = "Quiz Options"
        '
        'FlwOptions
        '
        Me.FlwOptions.Controls.Add(Me.ChkHideRef)
        Me.FlwOptions.Controls.Add(Me.ChkHideAnswer)
        Me.FlwOptions.Controls.Add(Me.ChkQuoteBee)
        Me.FlwOptions.Controls.Add(Me.ChkShowPrompt)
        Me.FlwOptions.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlwOptions.Location = New System.Drawing.Point(6, 90)
        Me.FlwOptions.Name = "FlwOptions"
        Me.FlwOptions.Size = New System.Drawing.Size(181, 93)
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
        'LabOptionsOrder
        '
        Me.LabOptionsOrder.AutoSize = True
        Me.LabOptionsOrder.Location = New System.Drawing.Point(7, 46)
        Me.LabOptionsOrder.Name = "LabOptionsOrder"
        Me.LabOptionsOrder.Size = New System.Drawing.Size(36, 13)
        Me.LabOptionsOrder.TabIndex = 29
        Me.LabOptionsOrder.Text = "Order:"
        '
        'RadOptionsOrderRandom
        '
        Me.RadOptionsOrderRandom.AutoSize = True
        Me.RadOptionsOrderRandom.Location = New System.Drawing.Point(59, 61)
        Me.RadOptionsOrderRandom.Margin = New System.Windows.Forms.Padding(0)
        Me.RadOptionsOrderRandom.Name = "RadOptionsOrderRandom"
        Me.RadOptionsOrderRandom.Size = New System.Drawing.Size(127, 17)
        Me.RadOptionsOrderRandom.TabIndex = 28
        Me.RadOptionsOrderRandom.TabStop = True
        Me.RadOptionsOrderRandom.Text = "Randomize each item"
        Me.RadOptionsOrderRandom.UseVisualStyleBackColor = True
        '
        'RadOptionsOrderOriginal
        '
        Me.RadOptionsOrderOriginal.AutoSize = True
        Me.RadOptionsOrderOriginal.Location = New System.Drawing.Point(59, 44)
        Me.RadOptionsOrderOriginal.Margin = New System.Windows.Forms.Padding(0)
        Me.RadOptionsOrderOriginal.Name = "RadOptionsOrderOriginal"
        Me.RadOptionsOrderOriginal.Size = New System.Drawing.Size(97, 17)
        Me.RadOptionsOrderOriginal.TabIndex = 27
        Me.RadOptionsOrderOriginal.TabStop = True
        Me.RadOptionsOrderOriginal.Text = "Use initial order"
        Me.RadOptionsOrderOriginal.UseVisualStyleBackColor = True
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
        'LsvExFile
        '
        Me.LsvExFile.CheckboxFromSelected = False
        Me.LsvExFile.CheckboxStyle = StudyPro.ListViewEx.EnumCheckboxStyle.None
        Me.LsvExFile.FullRowSelect = True
        Me.LsvExFile.HideSelection = False
        Me.LsvExFile.Initialized = False
        Me.LsvExFile.LabelWrap = False
        Me.LsvExFile.Location = New System.Drawing.Point(5, 5)
        Me.LsvExFile.MultiSelect = False
        Me.LsvExFile.Name = "LsvExFile"
        Me.LsvExFile.ReportEndOfPage = False
        Me.LsvExFile.ReportFromContent = False
        Me.LsvExFile.Size = New System.Drawing.Size(504, 305)
        Me.LsvExFile.TabIndex = 0
        Me.LsvExFile.Text = "ListViewEx"
        Me.LsvExFile.UseCompatibleStateImageBehavior = False
        Me.LsvExFile.View = System.Windows.Forms.View.Details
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
        'FrmFlashCardsFile
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(714, 356)
        Me.Controls.Add(Me.GbxOptions)
        Me.Controls.Add(Me.PanBottom)
        Me.Controls.Add(Me.LsvExFile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmFlashCardsFile"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Choose Quiz Session"
        Me.PanBottom.ResumeLayout(False)
        Me.PanBottom.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GbxOptions.ResumeLayout(False)
        Me.GbxOptions.PerformLayout()
        Me.FlwOptions.ResumeLayout(False)
        Me.FlwOptions.PerformLayout()
        CType(Me.UpdOptionsTimerSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButExNew As StudyPro.ButtonEx
    Friend WithEvents ButExDelete As StudyPro.ButtonEx
    Friend WithEvents ButExReset As StudyPro.ButtonEx
    Friend WithEvents LsvExFile As StudyPro.ListViewEx
    Friend WithEvents PanBottom As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ButExQuiz As StudyPro.ButtonEx
    Friend WithEvents ButExCancel As StudyPro.ButtonEx
    Friend WithEvents PanBar As System.Windows.Forms.Panel
    Friend WithEvents GbxOptions As System.Windows.Forms.GroupBox
    Friend WithEvents LabOptionsTimer As System.Windows.Forms.Label
    Friend WithEvents UpdOptionsTimerSeconds As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabOptionsOrder As System.Windows.Forms.Label
    Friend WithEvents RadOptionsOrderRandom As System.Windows.Forms.RadioButton
    Friend WithEvents RadOptionsOrderOriginal As System.Windows.Forms.RadioButton
    Friend WithEvents ChkHideRef As System.Windows.Forms.CheckBox
    Friend WithEvents ChkHideAnswer As System.Windows.Forms.CheckBox
    Friend WithEvents FlwOptions As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ChkQuoteBee As System.Windows.Forms.CheckBox
    Friend WithEvents ChkShowPrompt As System.Windows.Forms.CheckBox
End Class
