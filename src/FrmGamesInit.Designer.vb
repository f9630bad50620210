<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmGamesInit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PanBottom = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButExOk = New StudyPro.ButtonEx()
        Me.ButExCancel = New StudyPro.ButtonEx()
        Me.PanBar = New System.Windows.Forms.Panel()
        Me.GbxRange = New System.Windows.Forms.GroupBox()
        Me.Range1 = New StudyPro.Range()
        Me.GbxTimer = New System.Windows.Forms.GroupBox()
        Me.LabTimerMinutes = New System.Windows.Forms.Label()
        Me.UpdTimerMinutes = New System.Windows.Forms.NumericUpDown()
        Me.GbxCrush = New System.Windows.Forms.GroupBox()
        Me.LsvExCrush = New StudyPro.ListViewEx()
        Me.GbxSpeed = New System.Windows.Forms.GroupBox()
        Me.LsvExSpeed = New StudyPro.ListViewEx()
        Me.PanBottom.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GbxRange.SuspendLayout()
        Me.GbxTimer.SuspendLayout()
        CType(Me.UpdTimerMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GbxCrush.SuspendLayout()
        Me.GbxSpeed.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanBottom
        '
        Me.PanBottom.Controls.Add(Me.TableLayoutPanel1)
        Me.PanBottom.Controls.Add(Me.PanBar)
        Me.PanBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanBottom.Location = New System.Drawing.Point(0, 264)
        Me.PanBottom.Name = "PanBottom"
        Me.PanBottom.Size = New System.Drawing.Size(357, 40)
        Me.PanBottom.TabIndex = 100
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ButExOk, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ButExCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(192, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(162, 33)
        Me.TableLayoutPanel1.TabIndex = 11
        '
        'ButExOk
        '
        Me.ButExOk.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButExOk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButExOk.Location = New System.Drawing.Point(3, 3)
        Me.ButExOk.Name = "ButExOk"
        Me.ButExOk.Size = New System.Drawing.Size(75, 27)
        Me.ButExOk.TabIndex = 0
        Me.ButExOk.Text = "OK"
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
        'GbxRange
        '
        Me.GbxRange.Controls.Add(Me.Range1)
        Me.GbxRange.Location = New System.Drawing.Point(5, 5)
        Me.GbxRange.Name = "GbxRange"
        Me.GbxRange.Size = New System.Drawing.Size(219, 134)
        Me.GbxRange.TabIndex = 101
        Me.GbxRange.TabStop = False
        Me.GbxRange.Text = "Range"
        Me.GbxRange.Visible = False
        '
        'Range1
        '
        Me.Range1.BackColor = System.Drawing.Color.Transparent
        Me.Range1.EnableBreakdown = True
        Me.Range1.EnableChapters = True
        Me.Range1.EnableCustom = True
        Me.Range1.EnableRangeFilter = True
        Me.Range1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Range1.Location = New System.Drawing.Point(7, 19)
        Me.Range1.Name = "Range1"
        Me.Range1.RangeFilter = StudyPro.Range.EnumRangeFilter.Memorization
        Me.Range1.ShowBreakdown = True
        Me.Range1.ShowBreakdownChapters = False
        Me.Range1.ShowBreakdownFromTo = False
        Me.Range1.ShowBreakdownUnits = False
        Me.Range1.ShowChapters = True
        Me.Range1.ShowChaptersMulti = False
        Me.Range1.ShowCustom = True
        Me.Range1.ShowCustomVerses = False
        Me.Range1.ShowRangeFilter = True
        Me.Range1.ShowXP5 = False
        Me.Range1.Size = New System.Drawing.Size(203, 109)
        Me.Range1.TabIndex = 102
        '
        'GbxTimer
        '
        Me.GbxTimer.Controls.Add(Me.LabTimerMinutes)
        Me.GbxTimer.Controls.Add(Me.UpdTimerMinutes)
        Me.GbxTimer.Location = New System.Drawing.Point(233, 5)
        Me.GbxTimer.Name = "GbxTimer"
        Me.GbxTimer.Size = New System.Drawing.Size(118, 50)
        Me.GbxTimer.TabIndex = 102
        Me.GbxTimer.TabStop = False
        Me.GbxTimer.Text = "Timer"
        '
        'LabTimerMinutes
        '
        Me.LabTimerMinutes.AutoSize = True
        Me.LabTimerMinutes.Location = New System.Drawing.Point(7, 19)
        Me.LabTimerMinutes.Name = "LabTimerMinutes"
        Me.LabTimerMinutes.Size = New System.Drawing.Size(47, 13)
        Me.LabTimerMinutes.TabIndex = 26
        Me.LabTimerMinutes.Text = "Minutes:"
        '
        'UpdTimerMinutes
        '
        Me.UpdTimerMinutes.BackColor = System.Drawing.SystemColors.Window
        Me.UpdTimerMinutes.Location = New System.Drawing.Point(67, 19)
        Me.UpdTimerMinutes.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.UpdTimerMinutes.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.UpdTimerMinutes.Name = "UpdTimerMinutes"
        Me.UpdTimerMinutes.ReadOnly = True
        Me.UpdTimerMinutes.Size = New System.Drawing.Size(43, 20)
        Me.UpdTimerMinutes.TabIndex = 25
        Me.UpdTimerMinutes.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'GbxCrush
        '
        Me.GbxCrush.Controls.Add(Me.LsvExCrush)
        Me.GbxCrush.Location = New System.Drawing.Point(5, 145)
        Me.GbxCrush.Name = "GbxCrush"
        Me.GbxCrush.Size = New System.Drawing.Size(219, 113)
        Me.GbxCrush.TabIndex = 103
        Me.GbxCrush.TabStop = False
        Me.GbxCrush.Text = "Crush objective"
        Me.GbxCrush.Visible = False
        '
        'LsvExCrush
        '
        Me.LsvExCrush.CheckboxFromSelected = False
        Me.LsvExCrush.CheckboxStyle = StudyPro.ListViewEx.EnumCheckboxStyle.None
        Me.LsvExCrush.FullRowSelect = True
        Me.LsvExCrush.HideSelection = False
        Me.LsvExCrush.Initialized = False
        Me.LsvExCrush.LabelWrap = False
        Me.LsvExCrush.Location = New System.Drawing.Point(7, 19)
        Me.LsvExCrush.MultiSelect = False
        Me.LsvExCrush.Name = "LsvExCrush"
        Me.LsvExCrush.ReportEndOfPage = False
        Me.LsvExCrush.ReportFromContent = False
        Me.LsvExCrush.Size = New System.Drawing.Size(203, 88)
        Me.LsvExCrush.TabIndex = 1
        Me.LsvExCrush.Text = "ListViewEx"
        Me.LsvExCrush.UseCompatibleStateImageBehavior = False
        Me.LsvExCrush.View = System.Windows.Forms.View.Details
        '
        'GbxSpeed
        '
        Me.GbxSpeed.Controls.Add(Me.LsvExSpeed)
        Me.GbxSpeed.Location = New System.Drawing.Point(233, 61)
        Me.GbxSpeed.Name = "GbxSpeed"
        Me.GbxSpeed.Size = New System.Drawing.Size(118, 118)
        Me.GbxSpeed.TabIndex = 103
        Me.GbxSpeed.TabStop = False
        Me.GbxSpeed.Text = "Speed"
        '
        'LsvExSpeed
        '
        Me.LsvExSpeed.CheckboxFromSelected = False
        Me.LsvExSpeed.CheckboxStyle = StudyPro.ListViewEx.EnumCheckboxStyle.None
        Me.LsvExSpeed.FullRowSelect = True
        Me.LsvExSpeed.HideSelection = False
        Me.LsvExSpeed.Initialized = False
        Me.LsvExSpeed.LabelWrap = False
        Me.LsvExSpeed.Location = New System.Drawing.Point(5, 16)
        Me.LsvExSpeed.MultiSelect = False
        Me.LsvExSpeed.Name = "LsvExSpeed"
        Me.LsvExSpeed.ReportEndOfPage = False
        Me.LsvExSpeed.ReportFromContent = False
        Me.LsvExSpeed.Size = New System.Drawing.Size(109, 96)
        Me.LsvExSpeed.TabIndex = 0
        Me.LsvExSpeed.Text = "ListViewEx"
        Me.LsvExSpeed.UseCompatibleStateImageBehavior = False
        Me.LsvExSpeed.View = System.Windows.Forms.View.Details
        '
        'FrmGamesInit
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(357, 304)
        Me.Controls.Add(Me.GbxSpeed)
        Me.Controls.Add(Me.GbxCrush)
        Me.Controls.Add(Me.GbxTimer)
        Me.Controls.Add(Me.GbxRange)
        Me.Controls.Add(Me.PanBottom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmGamesInit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Game Options"
        Me.PanBottom.ResumeLayout(False)
        Me.PanBottom.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GbxRange.ResumeLayout(False)
        Me.GbxTimer.ResumeLayout(False)
        Me.GbxTimer.PerformLayout()
        CType(Me.UpdTimerMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GbxCrush.ResumeLayout(False)
        Me.GbxSpeed.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanBottom As System.Windows.Forms.Panel
    Friend WithEvents PanBar As System.Windows.Forms.Panel
    Friend WithEvents GbxRange As System.Windows.Forms.GroupBox
    Friend WithEvents Range1 As Range
    Friend WithEvents GbxTimer As System.Windows.Forms.GroupBox
    Friend WithEvents LabTimerMinutes As System.Windows.Forms.Label
    Friend WithEvents UpdTimerMinutes As System.Windows.Forms.NumericUpDown
    Friend WithEvents GbxCrush As System.Windows.Forms.GroupBox
    Friend WithEvents GbxSpeed As System.Windows.Forms.GroupBox
    Friend WithEvents LsvExSpeed As ListViewEx
    Friend WithEvents LsvExCrush As ListViewEx
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents ButExOk As ButtonEx
    Friend WithEvents ButExCancel As ButtonEx
End Class
