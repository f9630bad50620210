<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmFlashcards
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
        Me.LsvEntry = New System.Windows.Forms.ListView()
        Me.LabEntry = New System.Windows.Forms.Label()
        Me.TmrBulb = New System.Windows.Forms.Timer(Me.components)
        Me.TtpHtag = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButStopwatchPause = New System.Windows.Forms.Button()
        Me.ButStopwatchStart = New System.Windows.Forms.Button()
        Me.ButShow = New System.Windows.Forms.Button()
        Me.ButRight = New System.Windows.Forms.Button()
        Me.ButWrong = New System.Windows.Forms.Button()
        Me.PicBulb = New System.Windows.Forms.PictureBox()
        Me.TmrStats = New System.Windows.Forms.Timer(Me.components)
        Me.GbxStats = New System.Windows.Forms.GroupBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabFinish = New System.Windows.Forms.Label()
        Me.LabTime = New System.Windows.Forms.Label()
        Me.LabPerminute = New System.Windows.Forms.Label()
        Me.LabCorrectTitle = New System.Windows.Forms.Label()
        Me.LabFinishTitle = New System.Windows.Forms.Label()
        Me.LabTimeTitle = New System.Windows.Forms.Label()
        Me.LabIncorrect = New System.Windows.Forms.Label()
        Me.LabIncorrectTitle = New System.Windows.Forms.Label()
        Me.LabPerminuteTitle = New System.Windows.Forms.Label()
        Me.LabCorrect = New System.Windows.Forms.Label()
        Me.LabTotal = New System.Windows.Forms.Label()
        Me.LabTotalTitle = New System.Windows.Forms.Label()
        Me.ProCompleted = New System.Windows.Forms.ProgressBar()
        Me.LabPercentTitle = New System.Windows.Forms.Label()
        Me.LabPercent = New System.Windows.Forms.Label()
        Me.LabCompletedTitle = New System.Windows.Forms.Label()
        Me.LabRemainingTitle = New System.Windows.Forms.Label()
        Me.LabCompleted = New System.Windows.Forms.Label()
        Me.LabRemaining = New System.Windows.Forms.Label()
        Me.PanButtons = New System.Windows.Forms.Panel()
        Me.ButTimerStart = New System.Windows.Forms.Button()
        Me.PictureBoxHiliteText = New StudyPro.PictureBoxHilite()
        Me.LabBulbCountdown = New System.Windows.Forms.Label()
        CType(Me.PicBulb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GbxStats.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PanButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'LsvEntry
        '
        Me.LsvEntry.Enabled = False
        Me.LsvEntry.FullRowSelect = True
        Me.LsvEntry.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.LsvEntry.HideSelection = False
        Me.LsvEntry.LabelWrap = False
        Me.LsvEntry.Location = New System.Drawing.Point(419, 3)
        Me.LsvEntry.MultiSelect = False
        Me.LsvEntry.Name = "LsvEntry"
        Me.LsvEntry.Size = New System.Drawing.Size(250, 153)
        Me.LsvEntry.TabIndex = 3
        Me.LsvEntry.TabStop = False
        Me.LsvEntry.UseCompatibleStateImageBehavior = False
        Me.LsvEntry.View = System.Windows.Forms.View.Details
        '
        'LabEntry
        '
        Me.LabEntry.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabEntry.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabEntry.Font = New System.Drawing.Font("Microsoft Sans Serif", 53.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.LabEntry.Location = New System.Drawing.Point(3, 160)
        Me.LabEntry.Name = "LabEntry"
        Me.LabEntry.Size = New System.Drawing.Size(882, 67)
        Me.LabEntry.TabIndex = 12
        Me.LabEntry.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabEntry.Visible = False
        '
        'TmrBulb
        '
        Me.TmrBulb.Interval = 10
        '
        'ButStopwatchPause
        '
        Me.ButStopwatchPause.Enabled = False
        Me.ButStopwatchPause.Location = New System.Drawing.Point(387, 32)
        Me.ButStopwatchPause.Name = "ButStopwatchPause"
        Me.ButStopwatchPause.Size = New System.Drawing.Size(26, 26)
        Me.ButStopwatchPause.TabIndex = 1
        Me.TtpHtag.SetToolTip(Me.ButStopwatchPause, "Pause")
        Me.ButStopwatchPause.UseVisualStyleBackColor = True
        '
        'ButStopwatchStart
        '
        Me.ButStopwatchStart.Location = New System.Drawing.Point(387, 5)
        Me.ButStopwatchStart.Name = "ButStopwatchStart"
        Me.ButStopwatchStart.Size = New System.Drawing.Size(26, 26)
        Me.ButStopwatchStart.TabIndex = 0
        Me.TtpHtag.SetToolTip(Me.ButStopwatchStart, "Start")
        Me.ButStopwatchStart.UseVisualStyleBackColor = True
        '
        'ButShow
        '
        Me.ButShow.Location = New System.Drawing.Point(1, 1)
        Me.ButShow.Margin = New System.Windows.Forms.Padding(1)
        Me.ButShow.Name = "ButShow"
        Me.ButShow.Size = New System.Drawing.Size(50, 50)
        Me.ButShow.TabIndex = 0
        Me.TtpHtag.SetToolTip(Me.ButShow, "Show")
        Me.ButShow.UseVisualStyleBackColor = True
        '
        'ButRight
        '
        Me.ButRight.Location = New System.Drawing.Point(53, 1)
        Me.ButRight.Margin = New System.Windows.Forms.Padding(1)
        Me.ButRight.Name = "ButRight"
        Me.ButRight.Size = New System.Drawing.Size(50, 50)
        Me.ButRight.TabIndex = 1
        Me.TtpHtag.SetToolTip(Me.ButRight, "Correct")
        Me.ButRight.UseVisualStyleBackColor = True
        '
        'ButWrong
        '
        Me.ButWrong.Location = New System.Drawing.Point(105, 1)
        Me.ButWrong.Margin = New System.Windows.Forms.Padding(1)
        Me.ButWrong.Name = "ButWrong"
        Me.ButWrong.Size = New System.Drawing.Size(50, 50)
        Me.ButWrong.TabIndex = 2
        Me.TtpHtag.SetToolTip(Me.ButWrong, "Incorrect")
        Me.ButWrong.UseVisualStyleBackColor = True
        '
        'PicBulb
        '
        Me.PicBulb.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicBulb.BackColor = System.Drawing.Color.Transparent
        Me.PicBulb.Location = New System.Drawing.Point(853, 125)
        Me.PicBulb.Name = "PicBulb"
        Me.PicBulb.Size = New System.Drawing.Size(32, 32)
        Me.PicBulb.TabIndex = 14
        Me.PicBulb.TabStop = False
        '
        'TmrStats
        '
        Me.TmrStats.Enabled = True
        Me.TmrStats.Interval = 1000
        '
        'GbxStats
        '
        Me.GbxStats.Controls.Add(Me.TableLayoutPanel1)
        Me.GbxStats.Location = New System.Drawing.Point(3, 0)
        Me.GbxStats.Name = "GbxStats"
        Me.GbxStats.Size = New System.Drawing.Size(384, 105)
        Me.GbxStats.TabIndex = 16
        Me.GbxStats.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 8
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 73.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 43.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 73.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 43.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 73.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.LabFinish, 7, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LabTime, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LabPerminute, 7, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabCorrectTitle, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LabFinishTitle, 6, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LabTimeTitle, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LabIncorrect, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabIncorrectTitle, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabPerminuteTitle, 6, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabCorrect, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LabTotal, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LabTotalTitle, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ProCompleted, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.LabPercentTitle, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LabPercent, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LabCompletedTitle, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabRemainingTitle, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.LabCompleted, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.LabRemaining, 1, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(8, 12)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(370, 87)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'LabFinish
        '
        Me.LabFinish.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabFinish.AutoSize = True
        Me.LabFinish.Location = New System.Drawing.Point(333, 40)
        Me.LabFinish.Name = "LabFinish"
        Me.LabFinish.Size = New System.Drawing.Size(34, 13)
        Me.LabFinish.TabIndex = 21
        Me.LabFinish.Text = "00:00"
        '
        'LabTime
        '
        Me.LabTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabTime.AutoSize = True
        Me.LabTime.Location = New System.Drawing.Point(333, 0)
        Me.LabTime.Name = "LabTime"
        Me.LabTime.Size = New System.Drawing.Size(34, 20)
        Me.LabTime.TabIndex = 26
        Me.LabTime.Text = "000:00"
        '
        'LabPerminute
        '
        Me.LabPerminute.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabPerminute.AutoSize = True
        Me.LabPerminute.Location = New System.Drawing.Point(354, 20)
        Me.LabPerminute.Name = "LabPerminute"
        Me.LabPerminute.Size = New System.Drawing.Size(13, 13)
        Me.LabPerminute.TabIndex = 23
        Me.LabPerminute.Text = "0"
        '
        'LabCorrectTitle
        '
        Me.LabCorrectTitle.AutoSize = True
        Me.LabCorrectTitle.Location = New System.Drawing.Point(129, 0)
        Me.LabCorrectTitle.Name = "LabCorrectTitle"
        Me.LabCorrectTitle.Size = New System.Drawing.Size(44, 13)
        Me.LabCorrectTitle.TabIndex = 24
        Me.LabCorrectTitle.Text = "Correct:"
        '
        'LabFinishTitle
        '
        Me.LabFinishTitle.AutoSize = True
        Me.LabFinishTitle.Location = New System.Drawing.Point(255, 40)
        Me.LabFinishTitle.Name = "LabFinishTitle"
        Me.LabFinishTitle.Size = New System.Drawing.Size(58, 13)
        Me.LabFinishTitle.TabIndex = 15
        Me.LabFinishTitle.Text = "Est. Finish:"
        '
        'LabTimeTitle
        '
        Me.LabTimeTitle.AutoSize = True
        Me.LabTimeTitle.Location = New System.Drawing.Point(255, 0)
        Me.LabTimeTitle.Name = "LabTimeTitle"
        Me.LabTimeTitle.Size = New System.Drawing.Size(33, 13)
        Me.LabTimeTitle.TabIndex = 25
        Me.LabTimeTitle.Text = "Time:"
        '
        'LabIncorrect
        '
        Me.LabIncorrect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabIncorrect.AutoSize = True
        Me.LabIncorrect.Location = New System.Drawing.Point(226, 20)
        Me.LabIncorrect.Name = "LabIncorrect"
        Me.LabIncorrect.Size = New System.Drawing.Size(13, 13)
        Me.LabIncorrect.TabIndex = 21
        Me.LabIncorrect.Text = "0"
        '
        'LabIncorrectTitle
        '
        Me.LabIncorrectTitle.AutoSize = True
        Me.LabIncorrectTitle.Location = New System.Drawing.Point(129, 20)
        Me.LabIncorrectTitle.Name = "LabIncorrectTitle"
        Me.LabIncorrectTitle.Size = New System.Drawing.Size(52, 13)
        Me.LabIncorrectTitle.TabIndex = 15
        Me.LabIncorrectTitle.Text = "Incorrect:"
        '
        'LabPerminuteTitle
        '
        Me.LabPerminuteTitle.AutoSize = True
        Me.LabPerminuteTitle.Location = New System.Drawing.Point(255, 20)
        Me.LabPerminuteTitle.Name = "LabPerminuteTitle"
        Me.LabPerminuteTitle.Size = New System.Drawing.Size(61, 13)
        Me.LabPerminuteTitle.TabIndex = 24
        Me.LabPerminuteTitle.Text = "Per Minute:"
        '
        'LabCorrect
        '
        Me.LabCorrect.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabCorrect.AutoSize = True
        Me.LabCorrect.Location = New System.Drawing.Point(226, 0)
        Me.LabCorrect.Name = "LabCorrect"
        Me.LabCorrect.Size = New System.Drawing.Size(13, 13)
        Me.LabCorrect.TabIndex = 23
        Me.LabCorrect.Text = "0"
        '
        'LabTotal
        '
        Me.LabTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabTotal.AutoSize = True
        Me.LabTotal.Location = New System.Drawing.Point(100, 0)
        Me.LabTotal.Name = "LabTotal"
        Me.LabTotal.Size = New System.Drawing.Size(13, 13)
        Me.LabTotal.TabIndex = 21
        Me.LabTotal.Text = "0"
        '
        'LabTotalTitle
        '
        Me.LabTotalTitle.AutoSize = True
        Me.LabTotalTitle.Location = New System.Drawing.Point(3, 0)
        Me.LabTotalTitle.Name = "LabTotalTitle"
        Me.LabTotalTitle.Size = New System.Drawing.Size(34, 13)
        Me.LabTotalTitle.TabIndex = 15
        Me.LabTotalTitle.Text = "Total:"
        '
        'ProCompleted
        '
        Me.ProCompleted.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.ProCompleted, 8)
        Me.ProCompleted.Location = New System.Drawing.Point(3, 63)
        Me.ProCompleted.Name = "ProCompleted"
        Me.ProCompleted.Size = New System.Drawing.Size(364, 23)
        Me.ProCompleted.TabIndex = 0
        '
        'LabPercentTitle
        '
        Me.LabPercentTitle.AutoSize = True
        Me.LabPercentTitle.Location = New System.Drawing.Point(129, 40)
        Me.LabPercentTitle.Name = "LabPercentTitle"
        Me.LabPercentTitle.Size = New System.Drawing.Size(47, 13)
        Me.LabPercentTitle.TabIndex = 27
        Me.LabPercentTitle.Text = "Percent:"
        '
        'LabPercent
        '
        Me.LabPercent.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabPercent.AutoSize = True
        Me.LabPercent.Location = New System.Drawing.Point(226, 40)
        Me.LabPercent.Name = "LabPercent"
        Me.LabPercent.Size = New System.Drawing.Size(13, 13)
        Me.LabPercent.TabIndex = 28
        Me.LabPercent.Text = "0"
        '
        'LabCompletedTitle
        '
        Me.LabCompletedTitle.AutoSize = True
        Me.LabCompletedTitle.Location = New System.Drawing.Point(3, 20)
        Me.LabCompletedTitle.Name = "LabCompletedTitle"
        Me.LabCompletedTitle.Size = New System.Drawing.Size(60, 13)
        Me.LabCompletedTitle.TabIndex = 16
        Me.LabCompletedTitle.Text = "Completed:"
        '
        'LabRemainingTitle
        '
        Me.LabRemainingTitle.AutoSize = True
        Me.LabRemainingTitle.Location = New System.Drawing.Point(3, 40)
        Me.LabRemainingTitle.Name = "LabRemainingTitle"
        Me.LabRemainingTitle.Size = New System.Drawing.Size(60, 13)
        Me.LabRemainingTitle.TabIndex = 29
        Me.LabRemainingTitle.Text = "Remaining:"
        '
        'LabCompleted
        '
        Me.LabCompleted.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabCompleted.AutoSize = True
        Me.LabCompleted.Location = New System.Drawing.Point(100, 20)
        Me.LabCompleted.Name = "LabCompleted"
        Me.LabCompleted.Size = New System.Drawing.Size(13, 13)
        Me.LabCompleted.TabIndex = 23
        Me.LabCompleted.Text = "0"
        '
        'LabRemaining
        '
        Me.LabRemaining.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabRemaining.AutoSize = True
        Me.LabRemaining.Location = New System.Drawing.Point(100, 40)
        Me.LabRemaining.Name = "LabRemaining"
        Me.LabRemaining.Size = New System.Drawing.Size(13, 13)
        Me.LabRemaining.TabIndex = 30
        Me.LabRemaining.Text = "0"
        '
        'PanButtons
        '
        Me.PanButtons.Controls.Add(Me.ButWrong)
        Me.PanButtons.Controls.Add(Me.ButShow)
        Me.PanButtons.Controls.Add(Me.ButRight)
        Me.PanButtons.Enabled = False
        Me.PanButtons.Location = New System.Drawing.Point(3, 105)
        Me.PanButtons.Name = "PanButtons"
        Me.PanButtons.Size = New System.Drawing.Size(159, 52)
        Me.PanButtons.TabIndex = 2
        '
        'ButTimerStart
        '
        Me.ButTimerStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButTimerStart.Enabled = False
        Me.ButTimerStart.Location = New System.Drawing.Point(772, 125)
        Me.ButTimerStart.Name = "ButTimerStart"
        Me.ButTimerStart.Size = New System.Drawing.Size(75, 32)
        Me.ButTimerStart.TabIndex = 17
        Me.ButTimerStart.Text = "Begin"
        Me.ButTimerStart.UseVisualStyleBackColor = True
        Me.ButTimerStart.Visible = False
        '
        'PictureBoxHiliteText
        '
        Me.PictureBoxHiliteText.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxHiliteText.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBoxHiliteText.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.PictureBoxHiliteText.Location = New System.Drawing.Point(3, 230)
        Me.PictureBoxHiliteText.Name = "PictureBoxHiliteText"
        Me.PictureBoxHiliteText.Size = New System.Drawing.Size(882, 83)
        Me.PictureBoxHiliteText.TabIndex = 15
        '
        'LabBulbCountdown
        '
        Me.LabBulbCountdown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabBulbCountdown.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabBulbCountdown.Location = New System.Drawing.Point(769, 125)
        Me.LabBulbCountdown.Name = "LabBulbCountdown"
        Me.LabBulbCountdown.Size = New System.Drawing.Size(78, 31)
        Me.LabBulbCountdown.TabIndex = 18
        Me.LabBulbCountdown.Text = "0"
        Me.LabBulbCountdown.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabBulbCountdown.Visible = False
        '
        'FrmFlashcards
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(890, 316)
        Me.Controls.Add(Me.LabBulbCountdown)
        Me.Controls.Add(Me.ButTimerStart)
        Me.Controls.Add(Me.PanButtons)
        Me.Controls.Add(Me.ButStopwatchPause)
        Me.Controls.Add(Me.ButStopwatchStart)
        Me.Controls.Add(Me.GbxStats)
        Me.Controls.Add(Me.PictureBoxHiliteText)
        Me.Controls.Add(Me.PicBulb)
        Me.Controls.Add(Me.LabEntry)
        Me.Controls.Add(Me.LsvEntry)
        Me.KeyPreview = True
        Me.Name = "FrmFlashcards"
        Me.ShowInTaskbar = False
        CType(Me.PicBulb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GbxStats.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.PanButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LsvEntry As System.Windows.Forms.ListView
    Friend WithEvents LabEntry As System.Windows.Forms.Label
    Friend WithEvents TmrBulb As System.Windows.Forms.Timer
    Friend WithEvents PicBulb As System.Windows.Forms.PictureBox
    Friend WithEvents TtpHtag As System.Windows.Forms.ToolTip
    Friend WithEvents TmrStats As System.Windows.Forms.Timer
    Friend WithEvents PictureBoxHiliteText As PictureBoxHilite
    Friend WithEvents GbxStats As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LabFinish As System.Windows.Forms.Label
    Friend WithEvents LabTime As System.Windows.Forms.Label
    Friend WithEvents LabPerminute As System.Windows.Forms.Label
    Friend WithEvents LabCorrectTitle As System.Windows.Forms.Label
    Friend WithEvents LabFinishTitle As System.Windows.Forms.Label
    Friend WithEvents LabTimeTitle As System.Windows.Forms.Label
    Friend WithEvents LabIncorrect As System.Windows.Forms.Label
    Friend WithEvents LabIncorrectTitle As System.Windows.Forms.Label
    Friend WithEvents LabPerminuteTitle As System.Windows.Forms.Label
    Friend WithEvents LabCorrect As System.Windows.Forms.Label
    Friend WithEvents LabTotal As System.Windows.Forms.Label
    Friend WithEvents LabTotalTitle As System.Windows.Forms.Label
    Friend WithEvents ProCompleted As System.Windows.Forms.ProgressBar
    Friend WithEvents LabPercentTitle As System.Windows.Forms.Label
    Friend WithEvents LabPercent As System.Windows.Forms.Label
    Friend WithEvents LabCompletedTitle As System.Windows.Forms.Label
    Friend WithEvents LabRemainingTitle As System.Windows.Forms.Label
    Friend WithEvents LabCompleted As System.Windows.Forms.Label
    Friend WithEvents LabRemaining As System.Windows.Forms.Label
    Friend WithEvents ButStopwatchPause As Button
    Friend WithEvents ButStopwatchStart As Button
    Friend WithEvents ButShow As Button
    Friend WithEvents ButRight As Button
    Friend WithEvents ButWrong As Button
    Friend WithEvents PanButtons As Panel
    Friend WithEvents ButTimerStart As Button
    Friend WithEvents LabBulbCountdown As Label
End Class
