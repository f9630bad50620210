<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TextSearch
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Me.TxtSearch = New System.Windows.Forms.TextBox()
        Me.GbxRange = New System.Windows.Forms.GroupBox()
        Me.Range1 = New StudyPro.Range()
        Me.RadStyleConcordance = New System.Windows.Forms.RadioButton()
        Me.RadStyleFullverse = New System.Windows.Forms.RadioButton()
        Me.ChkShowOutOfRange = New System.Windows.Forms.CheckBox()
        Me.LabSearchFor = New System.Windows.Forms.Label()
        Me.PanSearch = New System.Windows.Forms.Panel()
        Me.PicSearch = New System.Windows.Forms.PictureBox()
        Me.LsvExResults = New StudyPro.ListViewEx()
        Me.CbiSearch = New StudyPro.ImageComboBox()
        Me.LnkLabSearch = New System.Windows.Forms.LinkLabel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.RtxExSearch = New StudyPro.RichTextBoxEx()
        Me.GbxRange.SuspendLayout()
        Me.PanSearch.SuspendLayout()
        CType(Me.PicSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TxtSearch
        '
        Me.TxtSearch.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TxtSearch.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.TxtSearch.Location = New System.Drawing.Point(72, 4)
        Me.TxtSearch.Name = "TxtSearch"
        Me.TxtSearch.Size = New System.Drawing.Size(101, 20)
        Me.TxtSearch.TabIndex = 0
        '
        'GbxRange
        '
        Me.GbxRange.Controls.Add(Me.Range1)
        Me.GbxRange.Location = New System.Drawing.Point(3, 3)
        Me.GbxRange.Name = "GbxRange"
        Me.GbxRange.Size = New System.Drawing.Size(214, 128)
        Me.GbxRange.TabIndex = 1
        Me.GbxRange.TabStop = False
        Me.GbxRange.Text = "Chapter Range"
        '
        'Range1
        '
        Me.Range1.BackColor = System.Drawing.Color.Transparent
        Me.Range1.EnableBreakdown = True
        Me.Range1.EnableChapters = True
        Me.Range1.EnableCustom = True
        Me.Range1.EnableRangeFilter = True
        Me.Range1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.Range1.Location = New System.Drawing.Point(5, 19)
        Me.Range1.Name = "Range1"
        Me.Range1.RangeFilter = CType(0, Byte)
        Me.Range1.ShowBreakdown = True
        Me.Range1.ShowBreakdownUnits = False
        Me.Range1.ShowChapters = True
        Me.Range1.ShowChaptersMulti = False
        Me.Range1.ShowCustom = True
        Me.Range1.ShowCustomVerses = False
        Me.Range1.ShowXP5 = False
        Me.Range1.ShowRangeFilter = True
        Me.Range1.Size = New System.Drawing.Size(204, 107)
        Me.Range1.TabIndex = 0
        '
        'RadStyleConcordance
        '
        Me.RadStyleConcordance.AutoSize = True
        Me.RadStyleConcordance.Location = New System.Drawing.Point(77, 3)
        Me.RadStyleConcordance.Name = "RadStyleConcordance"
        Me.RadStyleConcordance.Size = New System.Drawing.Size(89, 17)
        Me.RadStyleConcordance.TabIndex = 3
        Me.RadStyleConcordance.TabStop = True
        Me.RadStyleConcordance.Text = "Concordance"
        Me.RadStyleConcordance.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RadStyleConcordance.UseVisualStyleBackColor = True
        '
        'RadStyleFullverse
        '
        Me.RadStyleFullverse.AutoSize = True
        Me.RadStyleFullverse.Location = New System.Drawing.Point(0, 3)
        Me.RadStyleFullverse.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.RadStyleFullverse.Name = "RadStyleFullverse"
        Me.RadStyleFullverse.Size = New System.Drawing.Size(71, 17)
        Me.RadStyleFullverse.TabIndex = 2
        Me.RadStyleFullverse.TabStop = True
        Me.RadStyleFullverse.Text = "Full Verse"
        Me.RadStyleFullverse.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RadStyleFullverse.UseVisualStyleBackColor = True
        '
        'ChkShowOutOfRange
        '
        Me.ChkShowOutOfRange.AutoSize = True
        Me.ChkShowOutOfRange.Location = New System.Drawing.Point(172, 3)
        Me.ChkShowOutOfRange.Name = "ChkShowOutOfRange"
        Me.ChkShowOutOfRange.Size = New System.Drawing.Size(118, 17)
        Me.ChkShowOutOfRange.TabIndex = 4
        Me.ChkShowOutOfRange.Text = "Show out of Range"
        Me.ChkShowOutOfRange.UseVisualStyleBackColor = True
        Me.ChkShowOutOfRange.Visible = False
        '
        'LabSearchFor
        '
        Me.LabSearchFor.AutoSize = True
        Me.LabSearchFor.Location = New System.Drawing.Point(22, 7)
        Me.LabSearchFor.Name = "LabSearchFor"
        Me.LabSearchFor.Size = New System.Drawing.Size(44, 13)
        Me.LabSearchFor.TabIndex = 10
        Me.LabSearchFor.Text = "Search:"
        '
        'PanSearch
        '
        Me.PanSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PanSearch.BackColor = System.Drawing.Color.Transparent
        Me.PanSearch.Controls.Add(Me.PicSearch)
        Me.PanSearch.Controls.Add(Me.TxtSearch)
        Me.PanSearch.Controls.Add(Me.LsvExResults)
        Me.PanSearch.Controls.Add(Me.LabSearchFor)
        Me.PanSearch.Controls.Add(Me.CbiSearch)
        Me.PanSearch.Location = New System.Drawing.Point(4, 135)
        Me.PanSearch.Margin = New System.Windows.Forms.Padding(0)
        Me.PanSearch.Name = "PanSearch"
        Me.PanSearch.Size = New System.Drawing.Size(213, 242)
        Me.PanSearch.TabIndex = 0
        '
        'PicSearch
        '
        Me.PicSearch.Image = My.Resources.Resources.Information_16
        Me.PicSearch.Location = New System.Drawing.Point(4, 4)
        Me.PicSearch.Name = "PicSearch"
        Me.PicSearch.Size = New System.Drawing.Size(16, 16)
        Me.PicSearch.TabIndex = 11
        Me.PicSearch.TabStop = False
        '
        'LsvExResults
        '
        Me.LsvExResults.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LsvExResults.CheckboxFromSelected = False
        Me.LsvExResults.CheckboxStyle = StudyPro.ListViewEx.EnumCheckboxStyle.None
        Me.LsvExResults.FullRowSelect = True
        Me.LsvExResults.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.LsvExResults.HideSelection = False
        Me.LsvExResults.Initialized = False
        Me.LsvExResults.LabelWrap = False
        Me.LsvExResults.Location = New System.Drawing.Point(3, 30)
        Me.LsvExResults.MultiSelect = False
        Me.LsvExResults.Name = "LsvExResults"
        Me.LsvExResults.ReportFromContent = False
        Me.LsvExResults.Size = New System.Drawing.Size(210, 212)
        Me.LsvExResults.TabIndex = 2
        Me.LsvExResults.Text = "ListViewEx"
        Me.LsvExResults.UseCompatibleStateImageBehavior = False
        Me.LsvExResults.View = System.Windows.Forms.View.Details
        '
        'CbiSearch
        '
        Me.CbiSearch.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.CbiSearch.DropDownHeight = 250
        Me.CbiSearch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbiSearch.DropDownWidth = 150
        Me.CbiSearch.FormattingEnabled = True
        Me.CbiSearch.IntegralHeight = False
        Me.CbiSearch.Location = New System.Drawing.Point(174, 4)
        Me.CbiSearch.Name = "CbiSearch"
        Me.CbiSearch.Size = New System.Drawing.Size(39, 21)
        Me.CbiSearch.TabIndex = 1
        '
        'LnkLabSearch
        '
        Me.LnkLabSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LnkLabSearch.AutoSize = True
        Me.LnkLabSearch.Location = New System.Drawing.Point(296, 0)
        Me.LnkLabSearch.Name = "LnkLabSearch"
        Me.LnkLabSearch.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.LnkLabSearch.Size = New System.Drawing.Size(104, 16)
        Me.LnkLabSearch.TabIndex = 6
        Me.LnkLabSearch.TabStop = True
        Me.LnkLabSearch.Text = "Search selected text"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.FlowLayoutPanel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.RtxExSearch, 0, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(220, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(556, 377)
        Me.TableLayoutPanel1.TabIndex = 44
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.RadStyleFullverse)
        Me.FlowLayoutPanel1.Controls.Add(Me.RadStyleConcordance)
        Me.FlowLayoutPanel1.Controls.Add(Me.ChkShowOutOfRange)
        Me.FlowLayoutPanel1.Controls.Add(Me.LnkLabSearch)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(556, 26)
        Me.FlowLayoutPanel1.TabIndex = 44
        '
        'RtxExSearch
        '
        Me.RtxExSearch.AcceptsTab = True
        Me.RtxExSearch.BackColor = System.Drawing.Color.White
        Me.RtxExSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RtxExSearch.HideSelection = False
        Me.RtxExSearch.Location = New System.Drawing.Point(0, 26)
        Me.RtxExSearch.Margin = New System.Windows.Forms.Padding(0)
        Me.RtxExSearch.Name = "RtxExSearch"
        Me.RtxExSearch.ReadOnly = True
        Me.RtxExSearch.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.ForcedVertical
        Me.RtxExSearch.Size = New System.Drawing.Size(556, 351)
        Me.RtxExSearch.TabIndex = 5
        Me.RtxExSearch.Text = ""
        '
        'TextSearch
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.PanSearch)
        Me.Controls.Add(Me.GbxRange)
        Me.Name = "TextSearch"
        Me.Size = New System.Drawing.Size(776, 377)
        Me.GbxRange.ResumeLayout(False)
        Me.PanSearch.ResumeLayout(False)
        Me.PanSearch.PerformLayout()
        CType(Me.PicSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LsvExResults As StudyPro.ListViewEx
    Friend WithEvents CbiSearch As StudyPro.ImageComboBox
    Friend WithEvents TxtSearch As System.Windows.Forms.TextBox
    Friend WithEvents GbxRange As System.Windows.Forms.GroupBox
    Friend WithEvents Range1 As StudyPro.Range
    Friend WithEvents RadStyleConcordance As System.Windows.Forms.RadioButton
    Friend WithEvents RadStyleFullverse As System.Windows.Forms.RadioButton
    Friend WithEvents ChkShowOutOfRange As System.Windows.Forms.CheckBox
    Friend WithEvents LabSearchFor As System.Windows.Forms.Label
    Friend WithEvents PanSearch As System.Windows.Forms.Panel
    Friend WithEvents LnkLabSearch As System.Windows.Forms.LinkLabel
    Friend WithEvents PicSearch As System.Windows.Forms.PictureBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents RtxExSearch As StudyPro.RichTextBoxEx

End Class
