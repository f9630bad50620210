<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDecksAdd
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
        Me.GbxListid = New System.Windows.Forms.GroupBox()
        Me.LsvListid = New System.Windows.Forms.ListView()
        Me.GbxRange = New System.Windows.Forms.GroupBox()
        Me.Range1 = New StudyPro.Range()
        Me.GbxOptionsKeyword = New System.Windows.Forms.GroupBox()
        Me.ChkOptionsProper = New System.Windows.Forms.CheckBox()
        Me.PanOptionsTwice = New System.Windows.Forms.Panel()
        Me.RadOptionsTwice2 = New System.Windows.Forms.RadioButton()
        Me.RadOptionsTwice1 = New System.Windows.Forms.RadioButton()
        Me.RadOptionsTwice0 = New System.Windows.Forms.RadioButton()
        Me.LabOptionsTwice = New System.Windows.Forms.Label()
        Me.PanOptionsAlpha = New System.Windows.Forms.Panel()
        Me.LabOptionsAlpha = New System.Windows.Forms.Label()
        Me.RadOptionsAlpha2 = New System.Windows.Forms.RadioButton()
        Me.RadOptionsAlpha1 = New System.Windows.Forms.RadioButton()
        Me.RadOptionsAlpha0 = New System.Windows.Forms.RadioButton()
        Me.LstOptionsAlpha = New System.Windows.Forms.ListBox()
        Me.PanBottom = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButExOk = New StudyPro.ButtonEx()
        Me.ButExCancel = New StudyPro.ButtonEx()
        Me.PanBar = New System.Windows.Forms.Panel()
        Me.GbxListid.SuspendLayout()
        Me.GbxRange.SuspendLayout()
        Me.GbxOptionsKeyword.SuspendLayout()
        Me.PanOptionsTwice.SuspendLayout()
        Me.PanOptionsAlpha.SuspendLayout()
        Me.PanBottom.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GbxListid
        '
        Me.GbxListid.Controls.Add(Me.LsvListid)
        Me.GbxListid.Location = New System.Drawing.Point(5, 12)
        Me.GbxListid.Name = "GbxListid"
        Me.GbxListid.Size = New System.Drawing.Size(187, 155)
        Me.GbxListid.TabIndex = 0
        Me.GbxListid.TabStop = False
        Me.GbxListid.Text = "Type"
        '
        'LsvListid
        '
        Me.LsvListid.FullRowSelect = True
        Me.LsvListid.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.LsvListid.HideSelection = False
        Me.LsvListid.Location = New System.Drawing.Point(6, 19)
        Me.LsvListid.MultiSelect = False
        Me.LsvListid.Name = "LsvListid"
        Me.LsvListid.Size = New System.Drawing.Size(175, 126)
        Me.LsvListid.TabIndex = 0
        Me.LsvListid.UseCompatibleStateImageBehavior = False
        Me.LsvListid.View = System.Windows.Forms.View.Details
        '
        'GbxRange
        '
        Me.GbxRange.Controls.Add(Me.Range1)
        Me.GbxRange.Location = New System.Drawing.Point(202, 12)
        Me.GbxRange.Name = "GbxRange"
        Me.GbxRange.Size = New System.Drawing.Size(210, 155)
        Me.GbxRange.TabIndex = 1
        Me.GbxRange.TabStop = False
        Me.GbxRange.Text = "Range"
        '
        'Range1
        '
        Me.Range1.EnableBreakdown = True
        Me.Range1.EnableChapters = True
        Me.Range1.EnableCustom = True
        Me.Range1.EnableRangeFilter = True
        Me.Range1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Range1.Location = New System.Drawing.Point(3, 16)
        Me.Range1.Name = "Range1"
        Me.Range1.RangeFilter = 0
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
        Me.Range1.Size = New System.Drawing.Size(204, 135)
        Me.Range1.TabIndex = 0
        '
        'GbxOptionsKeyword
        '
        Me.GbxOptionsKeyword.Controls.Add(Me.ChkOptionsProper)
        Me.GbxOptionsKeyword.Controls.Add(Me.PanOptionsTwice)
        Me.GbxOptionsKeyword.Controls.Add(Me.PanOptionsAlpha)
        Me.GbxOptionsKeyword.Location = New System.Drawing.Point(5, 173)
        Me.GbxOptionsKeyword.Name = "GbxOptionsKeyword"
        Me.GbxOptionsKeyword.Size = New System.Drawing.Size(407, 191)
        Me.GbxOptionsKeyword.TabIndex = 2
        Me.GbxOptionsKeyword.TabStop = False
        Me.GbxOptionsKeyword.Text = "Keyword Options"
        '
        'ChkOptionsProper
        '
        Me.ChkOptionsProper.AutoSize = True
        Me.ChkOptionsProper.Location = New System.Drawing.Point(197, 165)
        Me.ChkOptionsProper.Name = "ChkOptionsProper"
        Me.ChkOptionsProper.Size = New System.Drawing.Size(131, 17)
        Me.ChkOptionsProper.TabIndex = 1
        Me.ChkOptionsProper.Text = "Exclude proper names"
        Me.ChkOptionsProper.UseVisualStyleBackColor = True
        Me.ChkOptionsProper.Visible = False
        '
        'PanOptionsTwice
        '
        Me.PanOptionsTwice.Controls.Add(Me.RadOptionsTwice2)
        Me.PanOptionsTwice.Controls.Add(Me.RadOptionsTwice1)
        Me.PanOptionsTwice.Controls.Add(Me.RadOptionsTwice0)
        Me.PanOptionsTwice.Controls.Add(Me.LabOptionsTwice)
        Me.PanOptionsTwice.Location = New System.Drawing.Point(196, 16)
        Me.PanOptionsTwice.Name = "PanOptionsTwice"
        Me.PanOptionsTwice.Size = New System.Drawing.Size(179, 135)
        Me.PanOptionsTwice.TabIndex = 2
        '
        'RadOptionsTwice2
        '
        Me.RadOptionsTwice2.AutoSize = True
        Me.RadOptionsTwice2.Location = New System.Drawing.Point(6, 20)
        Me.RadOptionsTwice2.Margin = New System.Windows.Forms.Padding(1)
        Me.RadOptionsTwice2.Name = "RadOptionsTwice2"
        Me.RadOptionsTwice2.Size = New System.Drawing.Size(71, 17)
        Me.RadOptionsTwice2.TabIndex = 0
        Me.RadOptionsTwice2.TabStop = True
        Me.RadOptionsTwice2.Text = "All Verses"
        Me.RadOptionsTwice2.UseVisualStyleBackColor = True
        '
        'RadOptionsTwice1
        '
        Me.RadOptionsTwice1.AutoSize = True
        Me.RadOptionsTwice1.Location = New System.Drawing.Point(6, 58)
        Me.RadOptionsTwice1.Margin = New System.Windows.Forms.Padding(1)
        Me.RadOptionsTwice1.Name = "RadOptionsTwice1"
        Me.RadOptionsTwice1.Size = New System.Drawing.Size(121, 17)
        Me.RadOptionsTwice1.TabIndex = 2
        Me.RadOptionsTwice1.TabStop = True
        Me.RadOptionsTwice1.Text = "Only verses in range"
        Me.RadOptionsTwice1.UseVisualStyleBackColor = True
        '
        'RadOptionsTwice0
        '
        Me.RadOptionsTwice0.AutoSize = True
        Me.RadOptionsTwice0.Location = New System.Drawing.Point(6, 39)
        Me.RadOptionsTwice0.Margin = New System.Windows.Forms.Padding(1)
        Me.RadOptionsTwice0.Name = "RadOptionsTwice0"
        Me.RadOptionsTwice0.Size = New System.Drawing.Size(128, 17)
        Me.RadOptionsTwice0.TabIndex = 1
        Me.RadOptionsTwice0.TabStop = True
        Me.RadOptionsTwice0.Text = "Include review verses"
        Me.RadOptionsTwice0.UseVisualStyleBackColor = True
        '
        'LabOptionsTwice
        '
        Me.LabOptionsTwice.AutoSize = True
        Me.LabOptionsTwice.Location = New System.Drawing.Point(7, 0)
        Me.LabOptionsTwice.Name = "LabOptionsTwice"
        Me.LabOptionsTwice.Size = New System.Drawing.Size(113, 13)
        Me.LabOptionsTwice.TabIndex = 3
        Me.LabOptionsTwice.Text = "Twice Used Keywords"
        '
        'PanOptionsAlpha
        '
        Me.PanOptionsAlpha.Controls.Add(Me.LabOptionsAlpha)
        Me.PanOptionsAlpha.Controls.Add(Me.RadOptionsAlpha2)
        Me.PanOptionsAlpha.Controls.Add(Me.RadOptionsAlpha1)
        Me.PanOptionsAlpha.Controls.Add(Me.RadOptionsAlpha0)
        Me.PanOptionsAlpha.Controls.Add(Me.LstOptionsAlpha)
        Me.PanOptionsAlpha.Location = New System.Drawing.Point(6, 16)
        Me.PanOptionsAlpha.Name = "PanOptionsAlpha"
        Me.PanOptionsAlpha.Size = New System.Drawing.Size(184, 166)
        Me.PanOptionsAlpha.TabIndex = 0
        '
        'LabOptionsAlpha
        '
        Me.LabOptionsAlpha.AutoSize = True
        Me.LabOptionsAlpha.Location = New System.Drawing.Point(4, 8)
        Me.LabOptionsAlpha.Name = "LabOptionsAlpha"
        Me.LabOptionsAlpha.Size = New System.Drawing.Size(68, 13)
        Me.LabOptionsAlpha.TabIndex = 11
        Me.LabOptionsAlpha.Text = "Alphabetical:"
        '
        'RadOptionsAlpha2
        '
        Me.RadOptionsAlpha2.AutoSize = True
        Me.RadOptionsAlpha2.Location = New System.Drawing.Point(7, 62)
        Me.RadOptionsAlpha2.Margin = New System.Windows.Forms.Padding(1)
        Me.RadOptionsAlpha2.Name = "RadOptionsAlpha2"
        Me.RadOptionsAlpha2.Size = New System.Drawing.Size(159, 17)
        Me.RadOptionsAlpha2.TabIndex = 2
        Me.RadOptionsAlpha2.TabStop = True
        Me.RadOptionsAlpha2.Text = "Create a file for these letters:"
        Me.RadOptionsAlpha2.UseVisualStyleBackColor = True
        '
        'RadOptionsAlpha1
        '
        Me.RadOptionsAlpha1.AutoSize = True
        Me.RadOptionsAlpha1.Location = New System.Drawing.Point(7, 43)
        Me.RadOptionsAlpha1.Margin = New System.Windows.Forms.Padding(1)
        Me.RadOptionsAlpha1.Name = "RadOptionsAlpha1"
        Me.RadOptionsAlpha1.Size = New System.Drawing.Size(149, 17)
        Me.RadOptionsAlpha1.TabIndex = 1
        Me.RadOptionsAlpha1.TabStop = True
        Me.RadOptionsAlpha1.Text = "Create a file for each letter"
        Me.RadOptionsAlpha1.UseVisualStyleBackColor = True
        '
        'RadOptionsAlpha0
        '
        Me.RadOptionsAlpha0.AutoSize = True
        Me.RadOptionsAlpha0.Location = New System.Drawing.Point(7, 24)
        Me.RadOptionsAlpha0.Margin = New System.Windows.Forms.Padding(1)
        Me.RadOptionsAlpha0.Name = "RadOptionsAlpha0"
        Me.RadOptionsAlpha0.Size = New System.Drawing.Size(67, 17)
        Me.RadOptionsAlpha0.TabIndex = 0
        Me.RadOptionsAlpha0.TabStop = True
        Me.RadOptionsAlpha0.Text = "All words"
        Me.RadOptionsAlpha0.UseVisualStyleBackColor = True
        '
        'LstOptionsAlpha
        '
        Me.LstOptionsAlpha.ColumnWidth = 25
        Me.LstOptionsAlpha.Enabled = False
        Me.LstOptionsAlpha.FormattingEnabled = True
        Me.LstOptionsAlpha.Location = New System.Drawing.Point(7, 93)
        Me.LstOptionsAlpha.MultiColumn = True
        Me.LstOptionsAlpha.Name = "LstOptionsAlpha"
        Me.LstOptionsAlpha.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LstOptionsAlpha.Size = New System.Drawing.Size(169, 69)
        Me.LstOptionsAlpha.TabIndex = 3
        '
        'PanBottom
        '
        Me.PanBottom.Controls.Add(Me.TableLayoutPanel1)
        Me.PanBottom.Controls.Add(Me.PanBar)
        Me.PanBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanBottom.Location = New System.Drawing.Point(0, 368)
        Me.PanBottom.Name = "PanBottom"
        Me.PanBottom.Size = New System.Drawing.Size(418, 40)
        Me.PanBottom.TabIndex = 99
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(253, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(162, 33)
        Me.TableLayoutPanel1.TabIndex = 10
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
        'FrmDecksAdd
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(418, 408)
        Me.Controls.Add(Me.PanBottom)
        Me.Controls.Add(Me.GbxOptionsKeyword)
        Me.Controls.Add(Me.GbxRange)
        Me.Controls.Add(Me.GbxListid)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmDecksAdd"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "New Session"
        Me.GbxListid.ResumeLayout(False)
        Me.GbxRange.ResumeLayout(False)
        Me.GbxOptionsKeyword.ResumeLayout(False)
        Me.GbxOptionsKeyword.PerformLayout()
        Me.PanOptionsTwice.ResumeLayout(False)
        Me.PanOptionsTwice.PerformLayout()
        Me.PanOptionsAlpha.ResumeLayout(False)
        Me.PanOptionsAlpha.PerformLayout()
        Me.PanBottom.ResumeLayout(False)
        Me.PanBottom.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GbxListid As Windows.Forms.GroupBox
    Friend WithEvents LsvListid As Windows.Forms.ListView
    Friend WithEvents GbxRange As Windows.Forms.GroupBox
    Friend WithEvents GbxOptionsKeyword As Windows.Forms.GroupBox
    Friend WithEvents ChkOptionsProper As Windows.Forms.CheckBox
    Friend WithEvents PanOptionsTwice As Windows.Forms.Panel
    Friend WithEvents RadOptionsTwice1 As Windows.Forms.RadioButton
    Friend WithEvents RadOptionsTwice0 As Windows.Forms.RadioButton
    Friend WithEvents LabOptionsTwice As Windows.Forms.Label
    Friend WithEvents PanOptionsAlpha As Windows.Forms.Panel
    Friend WithEvents LabOptionsAlpha As Windows.Forms.Label
    Friend WithEvents RadOptionsAlpha2 As Windows.Forms.RadioButton
    Friend WithEvents RadOptionsAlpha1 As Windows.Forms.RadioButton
    Friend WithEvents RadOptionsAlpha0 As Windows.Forms.RadioButton
    Friend WithEvents LstOptionsAlpha As Windows.Forms.ListBox
    Friend WithEvents RadOptionsTwice2 As Windows.Forms.RadioButton
    Friend WithEvents PanBottom As Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As Windows.Forms.TableLayoutPanel
    Friend WithEvents ButExOk As ButtonEx
    Friend WithEvents ButExCancel As ButtonEx
    Friend WithEvents PanBar As Windows.Forms.Panel
    Friend WithEvents Range1 As Range
End Class
