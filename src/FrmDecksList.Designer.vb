Imports System.ComponentModel
Imports System.Drawing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDecksList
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
        Me.TtpHtag = New System.Windows.Forms.ToolTip(Me.components)
        Me.LabPhrase = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButStatus = New System.Windows.Forms.Button()
        Me.ButBookmark = New System.Windows.Forms.Button()
        Me.PictureBoxHiliteText = New StudyPro.PictureBoxHilite()
        Me.LsvExItems = New StudyPro.ListViewEx()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabPhrase
        '
        Me.LabPhrase.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabPhrase.Location = New System.Drawing.Point(3, 174)
        Me.LabPhrase.Name = "LabPhrase"
        Me.LabPhrase.Size = New System.Drawing.Size(397, 25)
        Me.LabPhrase.TabIndex = 5
        Me.LabPhrase.Text = "You have not added anything to MyStuff."
        Me.LabPhrase.Visible = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.Controls.Add(Me.ButStatus, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ButBookmark, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(6, 281)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(318, 33)
        Me.TableLayoutPanel2.TabIndex = 12
        '
        'ButStatus
        '
        Me.ButStatus.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButStatus.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButStatus.Location = New System.Drawing.Point(29, 3)
        Me.ButStatus.Name = "ButStatus"
        Me.ButStatus.Size = New System.Drawing.Size(100, 27)
        Me.ButStatus.TabIndex = 2
        Me.ButStatus.Text = "Status"
        '
        'ButBookmark
        '
        Me.ButBookmark.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButBookmark.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButBookmark.Location = New System.Drawing.Point(188, 3)
        Me.ButBookmark.Name = "ButBookmark"
        Me.ButBookmark.Size = New System.Drawing.Size(100, 27)
        Me.ButBookmark.TabIndex = 3
        Me.ButBookmark.Text = "Bookmark"
        '
        'PictureBoxHiliteText
        '
        Me.PictureBoxHiliteText.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxHiliteText.BackColor = System.Drawing.Color.White
        Me.PictureBoxHiliteText.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.PictureBoxHiliteText.Location = New System.Drawing.Point(330, 4)
        Me.PictureBoxHiliteText.Name = "PictureBoxHiliteText"
        Me.PictureBoxHiliteText.Size = New System.Drawing.Size(521, 310)
        Me.PictureBoxHiliteText.TabIndex = 4
        '
        'LsvExItems
        '
        Me.LsvExItems.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LsvExItems.CheckboxFromSelected = False
        Me.LsvExItems.CheckboxStyle = StudyPro.ListViewEx.EnumCheckboxStyle.None
        Me.LsvExItems.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LsvExItems.FullRowSelect = True
        Me.LsvExItems.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.LsvExItems.HideSelection = False
        Me.LsvExItems.Initialized = False
        Me.LsvExItems.LabelWrap = False
        Me.LsvExItems.Location = New System.Drawing.Point(6, 4)
        Me.LsvExItems.Margin = New System.Windows.Forms.Padding(2)
        Me.LsvExItems.MultiSelect = False
        Me.LsvExItems.Name = "LsvExItems"
        Me.LsvExItems.ReportEndOfPage = False
        Me.LsvExItems.ReportFromContent = False
        Me.LsvExItems.Size = New System.Drawing.Size(318, 272)
        Me.LsvExItems.TabIndex = 1
        Me.LsvExItems.Text = "ListViewEx"
        Me.LsvExItems.UseCompatibleStateImageBehavior = False
        Me.LsvExItems.View = System.Windows.Forms.View.Details
        '
        'FrmDecksList
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(854, 316)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.PictureBoxHiliteText)
        Me.Controls.Add(Me.LsvExItems)
        Me.Name = "FrmDecksList"
        Me.ShowInTaskbar = False
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TtpHtag As ToolTip
    Friend WithEvents LsvExItems As ListViewEx
    Friend WithEvents PictureBoxHiliteText As PictureBoxHilite
    Friend WithEvents LabPhrase As Label
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents ButStatus As Button
    Friend WithEvents ButBookmark As Button
End Class
