Imports System.CodeDom.Compiler
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmLists
    Inherits Form

    'Form overrides dispose to clean up the component list.
    <DebuggerNonUserCode>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <DebuggerStepThrough>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        TtpHtag = New ToolTip(components)
        GbxRange = New GroupBox()
        Range1 = New Range()
        LabMyStuffEmpty = New Label()
        LnkMyStuff = New LinkLabel()
        LabPhrase = New Label()
        PictureBoxHiliteText = New PictureBoxHilite()
        LsvExEntry = New ListViewEx()
        LsvExListid = New ListViewEx()
        GbxRange.SuspendLayout()
        SuspendLayout()
        ' 
        ' GbxRange
        ' 
        GbxRange.Controls.Add(Range1)
        GbxRange.Location = New Point(3, 3)
        GbxRange.Name = "GbxRange"
        GbxRange.Size = New Size(210, 155)
        GbxRange.TabIndex = 3
        GbxRange.TabStop = False
        GbxRange.Text = "Range"
        ' 
        ' Range1
        ' 
        Range1.EnableBreakdown = True
        Range1.EnableChapters = True
        Range1.EnableCustom = True
        Range1.EnableRangeFilter = True
        Range1.Font = New Font("Microsoft Sans Serif", 11F, FontStyle.Regular, GraphicsUnit.Pixel, CByte(0))
        Range1.Location = New Point(3, 16)
        Range1.Name = "Range1"
        Range1.RangeFilter = 0
        Range1.ShowBreakdown = True
        Range1.ShowBreakdownChapters = False
        Range1.ShowBreakdownFromTo = True
        Range1.ShowBreakdownUnits = False
        Range1.ShowChapters = True
        Range1.ShowChaptersMulti = False
        Range1.ShowCustom = True
        Range1.ShowCustomVerses = False
        Range1.ShowRangeFilter = True
        Range1.ShowXP5 = False
        Range1.Size = New Size(204, 133)
        Range1.TabIndex = 0
        ' 
        ' LabMyStuffEmpty
        ' 
        LabMyStuffEmpty.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LabMyStuffEmpty.Location = New Point(3, 174)
        LabMyStuffEmpty.Name = "LabMyStuffEmpty"
        LabMyStuffEmpty.Size = New Size(397, 25)
        LabMyStuffEmpty.TabIndex = 5
        LabMyStuffEmpty.Text = "Nothing found."
        LabMyStuffEmpty.Visible = False
        ' 
        ' LnkMyStuff
        ' 
        LnkMyStuff.Location = New Point(219, 132)
        LnkMyStuff.Name = "LnkMyStuff"
        LnkMyStuff.Size = New Size(181, 22)
        LnkMyStuff.TabIndex = 6
        LnkMyStuff.TabStop = True
        LnkMyStuff.Text = "Edit My Stuff"
        LnkMyStuff.TextAlign = ContentAlignment.MiddleCenter
        LnkMyStuff.Visible = False
        ' 
        ' LabPhrase
        ' 
        LabPhrase.Font = New Font("Microsoft Sans Serif", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LabPhrase.Location = New Point(3, 174)
        LabPhrase.Name = "LabPhrase"
        LabPhrase.Size = New Size(397, 25)
        LabPhrase.TabIndex = 5
        LabPhrase.Text = "You have not added anything to MyStuff."
        LabPhrase.Visible = False
        ' 
        ' PictureBoxHiliteText
        ' 
        PictureBoxHiliteText.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Bottom) Or AnchorStyles.Left) Or AnchorStyles.Right, AnchorStyles)
        PictureBoxHiliteText.BackColor = Color.White
        PictureBoxHiliteText.Font = New Font("Microsoft Sans Serif", 11F, FontStyle.Regular, GraphicsUnit.Pixel, CByte(0))
        PictureBoxHiliteText.Location = New Point(406, 11)
        PictureBoxHiliteText.Name = "PictureBoxHiliteText"
        PictureBoxHiliteText.Size = New Size(445, 303)
        PictureBoxHiliteText.TabIndex = 4
        ' 
        ' LsvExEntry
        ' 
        LsvExEntry.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left
        LsvExEntry.CheckboxFromSelected = False
        LsvExEntry.CheckboxStyle = ListViewEx.EnumCheckboxStyle.None
        LsvExEntry.FullRowSelect = True
        LsvExEntry.HeaderStyle = ColumnHeaderStyle.None
        LsvExEntry.HideSelection = False
        LsvExEntry.Initialized = False
        LsvExEntry.LabelWrap = False
        LsvExEntry.Location = New Point(3, 161)
        LsvExEntry.Margin = New Padding(2)
        LsvExEntry.MultiSelect = False
        LsvExEntry.Name = "LsvExEntry"
        LsvExEntry.ReportEndOfPage = False
        LsvExEntry.ReportFromContent = False
        LsvExEntry.Size = New Size(398, 153)
        LsvExEntry.TabIndex = 1
        LsvExEntry.Text = "ListViewEx"
        LsvExEntry.UseCompatibleStateImageBehavior = False
        LsvExEntry.View = View.Details
        ' 
        ' LsvExListid
        ' 
        LsvExListid.CheckBoxes = True
        LsvExListid.CheckboxFromSelected = True
        LsvExListid.CheckboxStyle = ListViewEx.EnumCheckboxStyle.Radio
        LsvExListid.FullRowSelect = True
        LsvExListid.HeaderStyle = ColumnHeaderStyle.None
        LsvExListid.HideSelection = False
        LsvExListid.Initialized = False
        LsvExListid.LabelWrap = False
        LsvExListid.Location = New Point(218, 11)
        LsvExListid.Margin = New Padding(2)
        LsvExListid.MultiSelect = False
        LsvExListid.Name = "LsvExListid"
        LsvExListid.ReportEndOfPage = False
        LsvExListid.ReportFromContent = False
        LsvExListid.Size = New Size(183, 117)
        LsvExListid.TabIndex = 0
        LsvExListid.Text = "ListViewEx"
        LsvExListid.UseCompatibleStateImageBehavior = False
        LsvExListid.View = View.Details
        ' 
        ' FrmLists
        ' 
        AutoScaleMode = AutoScaleMode.None
        BackColor = SystemColors.Control
        ClientSize = New Size(854, 316)
        Controls.Add(LnkMyStuff)
        Controls.Add(LabMyStuffEmpty)
        Controls.Add(PictureBoxHiliteText)
        Controls.Add(GbxRange)
        Controls.Add(LsvExEntry)
        Controls.Add(LsvExListid)
        Name = "FrmLists"
        ShowInTaskbar = False
        GbxRange.ResumeLayout(False)
        ResumeLayout(False)
    End Sub
    Friend WithEvents LsvExListid As ListViewEx
    Friend WithEvents TtpHtag As ToolTip
    Friend WithEvents LsvExEntry As ListViewEx
    Friend WithEvents GbxRange As GroupBox
    Friend WithEvents PictureBoxHiliteText As PictureBoxHilite
    Friend WithEvents Range1 As Range
    Friend WithEvents LabMyStuffEmpty As Label
    Friend WithEvents LnkMyStuff As LinkLabel
    Friend WithEvents LabPhrase As Label
End Class
