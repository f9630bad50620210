<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmGames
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
        Me.PanKeywordTest = New System.Windows.Forms.Panel()
        Me.LabKeywordTestIdentify = New System.Windows.Forms.Label()
        Me.LabKeywordTestIdentifyTitle = New System.Windows.Forms.Label()
        Me.PanKeywordTestText = New System.Windows.Forms.Panel()
        Me.PicKeywordtestText = New System.Windows.Forms.PictureBox()
        Me.ProGame = New System.Windows.Forms.ProgressBar()
        Me.LabGame = New System.Windows.Forms.Label()
        Me.LabChapterRange = New System.Windows.Forms.Label()
        Me.LabRightTitle = New System.Windows.Forms.Label()
        Me.LabRight = New System.Windows.Forms.Label()
        Me.LabWrongTitle = New System.Windows.Forms.Label()
        Me.LabWrong = New System.Windows.Forms.Label()
        Me.LabScoreTitle = New System.Windows.Forms.Label()
        Me.LabScore = New System.Windows.Forms.Label()
        Me.TimerGame = New System.Windows.Forms.Timer(Me.components)
        Me.TmrMove = New System.Windows.Forms.Timer(Me.components)
        Me.TmrStart = New System.Windows.Forms.Timer(Me.components)
        Me.PanChapterId = New System.Windows.Forms.Panel()
        Me.PictureBoxHiliteChapterid = New StudyPro.PictureBoxHilite()
        Me.LstChapterid = New System.Windows.Forms.ListBox()
        Me.LabChapteridVerse = New System.Windows.Forms.Label()
        Me.PanCatchem = New System.Windows.Forms.Panel()
        Me.LabCatchemBarBottom = New System.Windows.Forms.Label()
        Me.LabCatchemBarTop = New System.Windows.Forms.Label()
        Me.PanCrush = New System.Windows.Forms.Panel()
        Me.ButCrush4_3 = New System.Windows.Forms.Button()
        Me.ButCrush4_2 = New System.Windows.Forms.Button()
        Me.ButCrush4_1 = New System.Windows.Forms.Button()
        Me.ButCrush4_0 = New System.Windows.Forms.Button()
        Me.ButCrush3_3 = New System.Windows.Forms.Button()
        Me.ButCrush3_2 = New System.Windows.Forms.Button()
        Me.ButCrush3_1 = New System.Windows.Forms.Button()
        Me.ButCrush3_0 = New System.Windows.Forms.Button()
        Me.ButCrush2_3 = New System.Windows.Forms.Button()
        Me.ButCrush2_2 = New System.Windows.Forms.Button()
        Me.ButCrush2_1 = New System.Windows.Forms.Button()
        Me.ButCrush2_0 = New System.Windows.Forms.Button()
        Me.ButCrush1_3 = New System.Windows.Forms.Button()
        Me.ButCrush1_2 = New System.Windows.Forms.Button()
        Me.ButCrush1_1 = New System.Windows.Forms.Button()
        Me.ButCrush1_0 = New System.Windows.Forms.Button()
        Me.LabCrushRod4 = New System.Windows.Forms.Label()
        Me.LabCrushRod3 = New System.Windows.Forms.Label()
        Me.LabCrushRod2 = New System.Windows.Forms.Label()
        Me.LabCrushRod1 = New System.Windows.Forms.Label()
        Me.LabCrushRod0 = New System.Windows.Forms.Label()
        Me.LabCrushHead4 = New System.Windows.Forms.Label()
        Me.LabCrushHead3 = New System.Windows.Forms.Label()
        Me.LabCrushHead2 = New System.Windows.Forms.Label()
        Me.LabCrushHead1 = New System.Windows.Forms.Label()
        Me.LabCrushHead0 = New System.Windows.Forms.Label()
        Me.ButCrush0_3 = New System.Windows.Forms.Button()
        Me.ButCrush0_2 = New System.Windows.Forms.Button()
        Me.ButCrush0_1 = New System.Windows.Forms.Button()
        Me.ButCrush0_0 = New System.Windows.Forms.Button()
        Me.LabCrushWord4 = New System.Windows.Forms.Label()
        Me.LabCrushWord3 = New System.Windows.Forms.Label()
        Me.LabCrushWord2 = New System.Windows.Forms.Label()
        Me.LabCrushWord1 = New System.Windows.Forms.Label()
        Me.LabCrushWord0 = New System.Windows.Forms.Label()
        Me.LabCrushCap4 = New System.Windows.Forms.Label()
        Me.LabCrushCap3 = New System.Windows.Forms.Label()
        Me.LabCrushCap2 = New System.Windows.Forms.Label()
        Me.LabCrushCap1 = New System.Windows.Forms.Label()
        Me.LabCrushShaft4 = New System.Windows.Forms.Label()
        Me.LabCrushShaft3 = New System.Windows.Forms.Label()
        Me.LabCrushShaft2 = New System.Windows.Forms.Label()
        Me.LabCrushShaft1 = New System.Windows.Forms.Label()
        Me.LabCrushShaft0 = New System.Windows.Forms.Label()
        Me.LabCrushCap0 = New System.Windows.Forms.Label()
        Me.PanResults = New System.Windows.Forms.Panel()
        Me.GbxResultsMissed = New System.Windows.Forms.GroupBox()
        Me.PictureBoxHiliteResults = New StudyPro.PictureBoxHilite()
        Me.LsvResultsMissed = New System.Windows.Forms.ListView()
        Me.GbxResultsChapter = New System.Windows.Forms.GroupBox()
        Me.LsvResultsChapter = New System.Windows.Forms.ListView()
        Me.PanTrack = New System.Windows.Forms.Panel()
        Me.PicLevel = New System.Windows.Forms.PictureBox()
        Me.PicTrack = New System.Windows.Forms.PictureBox()
        Me.PanBounce = New System.Windows.Forms.Panel()
        Me.PictureBoxHiliteBounce = New StudyPro.PictureBoxHilite()
        Me.PanBounceBalls = New System.Windows.Forms.Panel()
        Me.LabTrackSelected = New System.Windows.Forms.Label()
        Me.PanKeywordTest.SuspendLayout()
        Me.PanKeywordTestText.SuspendLayout()
        CType(Me.PicKeywordtestText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanChapterId.SuspendLayout()
        Me.PanCatchem.SuspendLayout()
        Me.PanCrush.SuspendLayout()
        Me.PanResults.SuspendLayout()
        Me.GbxResultsMissed.SuspendLayout()
        Me.GbxResultsChapter.SuspendLayout()
        Me.PanTrack.SuspendLayout()
        CType(Me.PicLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicTrack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanBounce.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanKeywordTest
        '
        Me.PanKeywordTest.BackColor = System.Drawing.Color.Transparent
        Me.PanKeywordTest.Controls.Add(Me.LabKeywordTestIdentify)
        Me.PanKeywordTest.Controls.Add(Me.LabKeywordTestIdentifyTitle)
        Me.PanKeywordTest.Controls.Add(Me.PanKeywordTestText)
        Me.PanKeywordTest.Location = New System.Drawing.Point(0, 67)
        Me.PanKeywordTest.Name = "PanKeywordTest"
        Me.PanKeywordTest.Size = New System.Drawing.Size(640, 420)
        Me.PanKeywordTest.TabIndex = 0
        Me.PanKeywordTest.Visible = False
        '
        'LabKeywordTestIdentify
        '
        Me.LabKeywordTestIdentify.AutoSize = True
        Me.LabKeywordTestIdentify.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.LabKeywordTestIdentify.Location = New System.Drawing.Point(116, 0)
        Me.LabKeywordTestIdentify.Name = "LabKeywordTestIdentify"
        Me.LabKeywordTestIdentify.Size = New System.Drawing.Size(14, 13)
        Me.LabKeywordTestIdentify.TabIndex = 1
        Me.LabKeywordTestIdentify.Text = "0"
        '
        'LabKeywordTestIdentifyTitle
        '
        Me.LabKeywordTestIdentifyTitle.AutoSize = True
        Me.LabKeywordTestIdentifyTitle.Location = New System.Drawing.Point(6, 0)
        Me.LabKeywordTestIdentifyTitle.Name = "LabKeywordTestIdentifyTitle"
        Me.LabKeywordTestIdentifyTitle.Size = New System.Drawing.Size(104, 13)
        Me.LabKeywordTestIdentifyTitle.TabIndex = 0
        Me.LabKeywordTestIdentifyTitle.Text = "Keywords to identify:"
        '
        'PanKeywordTestText
        '
        Me.PanKeywordTestText.AutoScroll = True
        Me.PanKeywordTestText.BackColor = System.Drawing.Color.White
        Me.PanKeywordTestText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanKeywordTestText.Controls.Add(Me.PicKeywordtestText)
        Me.PanKeywordTestText.Location = New System.Drawing.Point(3, 16)
        Me.PanKeywordTestText.Name = "PanKeywordTestText"
        Me.PanKeywordTestText.Size = New System.Drawing.Size(632, 401)
        Me.PanKeywordTestText.TabIndex = 0
        '
        'PicKeywordtestText
        '
        Me.PicKeywordtestText.BackColor = System.Drawing.Color.White
        Me.PicKeywordtestText.Location = New System.Drawing.Point(3, 3)
        Me.PicKeywordtestText.Name = "PicKeywordtestText"
        Me.PicKeywordtestText.Size = New System.Drawing.Size(624, 91)
        Me.PicKeywordtestText.TabIndex = 0
        Me.PicKeywordtestText.TabStop = False
        '
        'ProGame
        '
        Me.ProGame.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProGame.Location = New System.Drawing.Point(5, 38)
        Me.ProGame.Name = "ProGame"
        Me.ProGame.Size = New System.Drawing.Size(564, 23)
        Me.ProGame.TabIndex = 99
        '
        'LabGame
        '
        Me.LabGame.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabGame.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabGame.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.LabGame.ForeColor = System.Drawing.Color.Red
        Me.LabGame.Location = New System.Drawing.Point(575, 38)
        Me.LabGame.Name = "LabGame"
        Me.LabGame.Size = New System.Drawing.Size(62, 23)
        Me.LabGame.TabIndex = 2
        Me.LabGame.Text = "0:00"
        Me.LabGame.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabChapterRange
        '
        Me.LabChapterRange.Location = New System.Drawing.Point(2, 9)
        Me.LabChapterRange.Name = "LabChapterRange"
        Me.LabChapterRange.Size = New System.Drawing.Size(128, 26)
        Me.LabChapterRange.TabIndex = 4
        Me.LabChapterRange.Text = "-"
        Me.LabChapterRange.Visible = False
        '
        'LabRightTitle
        '
        Me.LabRightTitle.AutoSize = True
        Me.LabRightTitle.Location = New System.Drawing.Point(132, 7)
        Me.LabRightTitle.Name = "LabRightTitle"
        Me.LabRightTitle.Size = New System.Drawing.Size(35, 13)
        Me.LabRightTitle.TabIndex = 7
        Me.LabRightTitle.Text = "Right:"
        '
        'LabRight
        '
        Me.LabRight.AutoSize = True
        Me.LabRight.Location = New System.Drawing.Point(180, 7)
        Me.LabRight.Name = "LabRight"
        Me.LabRight.Size = New System.Drawing.Size(13, 13)
        Me.LabRight.TabIndex = 8
        Me.LabRight.Text = "0"
        Me.LabRight.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabWrongTitle
        '
        Me.LabWrongTitle.AutoSize = True
        Me.LabWrongTitle.Location = New System.Drawing.Point(132, 21)
        Me.LabWrongTitle.Name = "LabWrongTitle"
        Me.LabWrongTitle.Size = New System.Drawing.Size(42, 13)
        Me.LabWrongTitle.TabIndex = 9
        Me.LabWrongTitle.Text = "Wrong:"
        '
        'LabWrong
        '
        Me.LabWrong.AutoSize = True
        Me.LabWrong.Location = New System.Drawing.Point(180, 22)
        Me.LabWrong.Name = "LabWrong"
        Me.LabWrong.Size = New System.Drawing.Size(13, 13)
        Me.LabWrong.TabIndex = 10
        Me.LabWrong.Text = "0"
        Me.LabWrong.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabScoreTitle
        '
        Me.LabScoreTitle.AutoSize = True
        Me.LabScoreTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.LabScoreTitle.Location = New System.Drawing.Point(240, 9)
        Me.LabScoreTitle.Name = "LabScoreTitle"
        Me.LabScoreTitle.Size = New System.Drawing.Size(44, 13)
        Me.LabScoreTitle.TabIndex = 11
        Me.LabScoreTitle.Text = "Score:"
        '
        'LabScore
        '
        Me.LabScore.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabScore.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.LabScore.Location = New System.Drawing.Point(289, 7)
        Me.LabScore.Name = "LabScore"
        Me.LabScore.Size = New System.Drawing.Size(70, 27)
        Me.LabScore.TabIndex = 98
        Me.LabScore.Text = "0"
        Me.LabScore.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TimerGame
        '
        Me.TimerGame.Interval = 1000
        '
        'TmrMove
        '
        '
        'TmrStart
        '
        '
        'PanChapterId
        '
        Me.PanChapterId.BackColor = System.Drawing.Color.Transparent
        Me.PanChapterId.Controls.Add(Me.PictureBoxHiliteChapterid)
        Me.PanChapterId.Controls.Add(Me.LstChapterid)
        Me.PanChapterId.Controls.Add(Me.LabChapteridVerse)
        Me.PanChapterId.Location = New System.Drawing.Point(0, 67)
        Me.PanChapterId.Name = "PanChapterId"
        Me.PanChapterId.Size = New System.Drawing.Size(640, 420)
        Me.PanChapterId.TabIndex = 15
        Me.PanChapterId.Visible = False
        '
        'PictureBoxHiliteChapterid
        '
        Me.PictureBoxHiliteChapterid.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBoxHiliteChapterid.Location = New System.Drawing.Point(5, 26)
        Me.PictureBoxHiliteChapterid.Name = "PictureBoxHiliteChapterid"
        Me.PictureBoxHiliteChapterid.Size = New System.Drawing.Size(631, 174)
        Me.PictureBoxHiliteChapterid.TabIndex = 13
        '
        'LstChapterid
        '
        Me.LstChapterid.ColumnWidth = 100
        Me.LstChapterid.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.LstChapterid.FormattingEnabled = True
        Me.LstChapterid.IntegralHeight = False
        Me.LstChapterid.ItemHeight = 25
        Me.LstChapterid.Location = New System.Drawing.Point(5, 206)
        Me.LstChapterid.MultiColumn = True
        Me.LstChapterid.Name = "LstChapterid"
        Me.LstChapterid.Size = New System.Drawing.Size(631, 211)
        Me.LstChapterid.TabIndex = 0
        '
        'LabChapteridVerse
        '
        Me.LabChapteridVerse.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LabChapteridVerse.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.LabChapteridVerse.Location = New System.Drawing.Point(5, 5)
        Me.LabChapteridVerse.Name = "LabChapteridVerse"
        Me.LabChapteridVerse.Size = New System.Drawing.Size(631, 18)
        Me.LabChapteridVerse.TabIndex = 12
        '
        'PanCatchem
        '
        Me.PanCatchem.BackColor = System.Drawing.Color.Transparent
        Me.PanCatchem.Controls.Add(Me.LabCatchemBarBottom)
        Me.PanCatchem.Controls.Add(Me.LabCatchemBarTop)
        Me.PanCatchem.Location = New System.Drawing.Point(0, 67)
        Me.PanCatchem.Name = "PanCatchem"
        Me.PanCatchem.Size = New System.Drawing.Size(640, 420)
        Me.PanCatchem.TabIndex = 16
        Me.PanCatchem.Visible = False
        '
        'LabCatchemBarBottom
        '
        Me.LabCatchemBarBottom.BackColor = System.Drawing.Color.DarkOrchid
        Me.LabCatchemBarBottom.Location = New System.Drawing.Point(6, 407)
        Me.LabCatchemBarBottom.Name = "LabCatchemBarBottom"
        Me.LabCatchemBarBottom.Size = New System.Drawing.Size(630, 10)
        Me.LabCatchemBarBottom.TabIndex = 3
        '
        'LabCatchemBarTop
        '
        Me.LabCatchemBarTop.BackColor = System.Drawing.Color.DarkOrchid
        Me.LabCatchemBarTop.Location = New System.Drawing.Point(6, 0)
        Me.LabCatchemBarTop.Name = "LabCatchemBarTop"
        Me.LabCatchemBarTop.Size = New System.Drawing.Size(630, 10)
        Me.LabCatchemBarTop.TabIndex = 2
        '
        'PanCrush
        '
        Me.PanCrush.BackColor = System.Drawing.Color.Transparent
        Me.PanCrush.Controls.Add(Me.ButCrush4_3)
        Me.PanCrush.Controls.Add(Me.ButCrush4_2)
        Me.PanCrush.Controls.Add(Me.ButCrush4_1)
        Me.PanCrush.Controls.Add(Me.ButCrush4_0)
        Me.PanCrush.Controls.Add(Me.ButCrush3_3)
        Me.PanCrush.Controls.Add(Me.ButCrush3_2)
        Me.PanCrush.Controls.Add(Me.ButCrush3_1)
        Me.PanCrush.Controls.Add(Me.ButCrush3_0)
        Me.PanCrush.Controls.Add(Me.ButCrush2_3)
        Me.PanCrush.Controls.Add(Me.ButCrush2_2)
        Me.PanCrush.Controls.Add(Me.ButCrush2_1)
        Me.PanCrush.Controls.Add(Me.ButCrush2_0)
        Me.PanCrush.Controls.Add(Me.ButCrush1_3)
        Me.PanCrush.Controls.Add(Me.ButCrush1_2)
        Me.PanCrush.Controls.Add(Me.ButCrush1_1)
        Me.PanCrush.Controls.Add(Me.ButCrush1_0)
        Me.PanCrush.Controls.Add(Me.LabCrushRod4)
        Me.PanCrush.Controls.Add(Me.LabCrushRod3)
        Me.PanCrush.Controls.Add(Me.LabCrushRod2)
        Me.PanCrush.Controls.Add(Me.LabCrushRod1)
        Me.PanCrush.Controls.Add(Me.LabCrushRod0)
        Me.PanCrush.Controls.Add(Me.LabCrushHead4)
        Me.PanCrush.Controls.Add(Me.LabCrushHead3)
        Me.PanCrush.Controls.Add(Me.LabCrushHead2)
        Me.PanCrush.Controls.Add(Me.LabCrushHead1)
        Me.PanCrush.Controls.Add(Me.LabCrushHead0)
        Me.PanCrush.Controls.Add(Me.ButCrush0_3)
        Me.PanCrush.Controls.Add(Me.ButCrush0_2)
        Me.PanCrush.Controls.Add(Me.ButCrush0_1)
        Me.PanCrush.Controls.Add(Me.ButCrush0_0)
        Me.PanCrush.Controls.Add(Me.LabCrushWord4)
        Me.PanCrush.Controls.Add(Me.LabCrushWord3)
        Me.PanCrush.Controls.Add(Me.LabCrushWord2)
        Me.PanCrush.Controls.Add(Me.LabCrushWord1)
        Me.PanCrush.Controls.Add(Me.LabCrushWord0)
        Me.PanCrush.Controls.Add(Me.LabCrushCap4)
        Me.PanCrush.Controls.Add(Me.LabCrushCap3)
        Me.PanCrush.Controls.Add(Me.LabCrushCap2)
        Me.PanCrush.Controls.Add(Me.LabCrushCap1)
        Me.PanCrush.Controls.Add(Me.LabCrushShaft4)
        Me.PanCrush.Controls.Add(Me.LabCrushShaft3)
        Me.PanCrush.Controls.Add(Me.LabCrushShaft2)
        Me.PanCrush.Controls.Add(Me.LabCrushShaft1)
        Me.PanCrush.Controls.Add(Me.LabCrushShaft0)
        Me.PanCrush.Controls.Add(Me.LabCrushCap0)
        Me.PanCrush.Location = New System.Drawing.Point(0, 67)
        Me.PanCrush.Name = "PanCrush"
        Me.PanCrush.Size = New System.Drawing.Size(640, 420)
        Me.PanCrush.TabIndex = 17
        Me.PanCrush.Visible = False
        '
        'ButCrush4_3
        '
        Me.ButCrush4_3.Enabled = False
        Me.ButCrush4_3.Location = New System.Drawing.Point(525, 392)
        Me.ButCrush4_3.Name = "ButCrush4_3"
        Me.ButCrush4_3.Size = New System.Drawing.Size(115, 25)
        Me.ButCrush4_3.TabIndex = 45
        Me.ButCrush4_3.TabStop = False
        Me.ButCrush4_3.UseVisualStyleBackColor = True
        '
        'ButCrush4_2
        '
        Me.ButCrush4_2.Enabled = False
        Me.ButCrush4_2.Location = New System.Drawing.Point(525, 368)
        Me.ButCrush4_2.Name = "ButCrush4_2"
        Me.ButCrush4_2.Size = New System.Drawing.Size(115, 25)
        Me.ButCrush4_2.TabIndex = 44
        Me.ButCrush4_2.TabStop = False
        Me.ButCrush4_2.UseVisualStyleBackColor = True
        '
        'ButCrush4_1
        '
        Me.ButCrush4_1.Enabled = False
        Me.ButCrush4_1.Location = New System.Drawing.Point(525, 344)
        Me.ButCrush4_1.Name = "ButCrush4_1"
        Me.ButCrush4_1.Size = New System.Drawing.Size(115, 25)
        Me.ButCrush4_1.TabIndex = 43
        Me.ButCrush4_1.TabStop = False
        Me.ButCrush4_1.UseVisualStyleBackColor = True
        '
        'ButCrush4_0
        '
        Me.ButCrush4_0.Enabled = False
        Me.ButCrush4_0.Location = New System.Drawing.Point(525, 320)
        Me.ButCrush4_0.Name = "ButCrush4_0"
        Me.ButCrush4_0.Size = New System.Drawing.Size(115, 25)
        Me.ButCrush4_0.TabIndex = 42
        Me.ButCrush4_0.TabStop = False
        Me.ButCrush4_0.UseVisualStyleBackColor = True
        '
        'ButCrush3_3
        '
        Me.ButCrush3_3.Enabled = False
        Me.ButCrush3_3.Location = New System.Drawing.Point(395, 392)
        Me.ButCrush3_3.Name = "ButCrush3_3"
        Me.ButCrush3_3.Size = New System.Drawing.Size(115, 25)
        Me.ButCrush3_3.TabIndex = 41
        Me.ButCrush3_3.TabStop = False
        Me.ButCrush3_3.UseVisualStyleBackColor = True
        '
        'ButCrush3_2
        '
        Me.ButCrush3_2.Enabled = False
        Me.ButCrush3_2.Location = New System.Drawing.Point(395, 368)
        Me.ButCrush3_2.Name = "ButCrush3_2"
        Me.ButCrush3_2.Size = New System.Drawing.Size(115, 25)
        Me.ButCrush3_2.TabIndex = 40
        Me.ButCrush3_2.TabStop = False
        Me.ButCrush3_2.UseVisualStyleBackColor = True
        '
        'ButCrush3_1
        '
        Me.ButCrush3_1.Enabled = False
        Me.ButCrush3_1.Location = New System.Drawing.Point(395, 344)
        Me.ButCrush3_1.Name = "ButCrush3_1"
        Me.ButCrush3_1.Size = New System.Drawing.Size(115, 25)
        Me.ButCrush3_1.TabIndex = 39
        Me.ButCrush3_1.TabStop = False
        Me.ButCrush3_1.UseVisualStyleBackColor = True
        '
        'ButCrush3_0
        '
        Me.ButCrush3_0.Enabled = False
        Me.ButCrush3_0.Location = New System.Drawing.Point(395, 320)
        Me.ButCrush3_0.Name = "ButCrush3_0"
        Me.ButCrush3_0.Size = New System.Drawing.Size(115, 25)
        Me.ButCrush3_0.TabIndex = 38
        Me.ButCrush3_0.TabStop = False
        Me.ButCrush3_0.UseVisualStyleBackColor = True
        '
        'ButCrush2_3
        '
        Me.ButCrush2_3.Enabled = False
        Me.ButCrush2_3.Location = New System.Drawing.Point(265, 392)
        Me.ButCrush2_3.Name = "ButCrush2_3"
        Me.ButCrush2_3.Size = New System.Drawing.Size(115, 25)
        Me.ButCrush2_3.TabIndex = 37
        Me.ButCrush2_3.TabStop = False
        Me.ButCrush2_3.UseVisualStyleBackColor = True
        '
        'ButCrush2_2
        '
        Me.ButCrush2_2.Enabled = False
        Me.ButCrush2_2.Location = New System.Drawing.Point(265, 368)
        Me.ButCrush2_2.Name = "ButCrush2_2"
        Me.ButCrush2_2.Size = New System.Drawing.Size(115, 25)
        Me.ButCrush2_2.TabIndex = 36
        Me.ButCrush2_2.TabStop = False
        Me.ButCrush2_2.UseVisualStyleBackColor = True
        '
        'ButCrush2_1
        '
        Me.ButCrush2_1.Enabled = False
        Me.ButCrush2_1.Location = New System.Drawing.Point(265, 344)
        Me.ButCrush2_1.Name = "ButCrush2_1"
        Me.ButCrush2_1.Size = New System.Drawing.Size(115, 25)
        Me.ButCrush2_1.TabIndex = 35
        Me.ButCrush2_1.TabStop = False
        Me.ButCrush2_1.UseVisualStyleBackColor = True
        '
        'ButCrush2_0
        '
        Me.ButCrush2_0.Enabled = False
        Me.ButCrush2_0.Location = New System.Drawing.Point(265, 320)
        Me.ButCrush2_0.Name = "ButCrush2_0"
        Me.ButCrush2_0.Size = New System.Drawing.Size(115, 25)
        Me.ButCrush2_0.TabIndex = 34
        Me.ButCrush2_0.TabStop = False
        Me.ButCrush2_0.UseVisualStyleBackColor = True
        '
        'ButCrush1_3
        '
        Me.ButCrush1_3.Enabled = False
        Me.ButCrush1_3.Location = New System.Drawing.Point(135, 392)
        Me.ButCrush1_3.Name = "ButCrush1_3"
        Me.ButCrush1_3.Size = New System.Drawing.Size(115, 25)
        Me.ButCrush1_3.TabIndex = 33
        Me.ButCrush1_3.TabStop = False
        Me.ButCrush1_3.UseVisualStyleBackColor = True
        '
        'ButCrush1_2
        '
        Me.ButCrush1_2.Enabled = False
        Me.ButCrush1_2.Location = New System.Drawing.Point(135, 368)
        Me.ButCrush1_2.Name = "ButCrush1_2"
        Me.ButCrush1_2.Size = New System.Drawing.Size(115, 25)
        Me.ButCrush1_2.TabIndex = 32
        Me.ButCrush1_2.TabStop = False
        Me.ButCrush1_2.UseVisualStyleBackColor = True
        '
        'ButCrush1_1
        '
        Me.ButCrush1_1.Enabled = False
        Me.ButCrush1_1.Location = New System.Drawing.Point(135, 344)
        Me.ButCrush1_1.Name = "ButCrush1_1"
        Me.ButCrush1_1.Size = New System.Drawing.Size(115, 25)
        Me.ButCrush1_1.TabIndex = 31
        Me.ButCrush1_1.TabStop = False
        Me.ButCrush1_1.UseVisualStyleBackColor = True
        '
        'ButCrush1_0
        '
        Me.ButCrush1_0.Enabled = False
        Me.ButCrush1_0.Location = New System.Drawing.Point(135, 320)
        Me.ButCrush1_0.Name = "ButCrush1_0"
        Me.ButCrush1_0.Size = New System.Drawing.Size(115, 25)
        Me.ButCrush1_0.TabIndex = 30
        Me.ButCrush1_0.TabStop = False
        Me.ButCrush1_0.UseVisualStyleBackColor = True
        '
        'LabCrushRod4
        '
        Me.LabCrushRod4.BackColor = System.Drawing.Color.Purple
        Me.LabCrushRod4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabCrushRod4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.LabCrushRod4.ForeColor = System.Drawing.Color.White
        Me.LabCrushRod4.Location = New System.Drawing.Point(575, 10)
        Me.LabCrushRod4.Name = "LabCrushRod4"
        Me.LabCrushRod4.Size = New System.Drawing.Size(20, 268)
        Me.LabCrushRod4.TabIndex = 29
        Me.LabCrushRod4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabCrushRod3
        '
        Me.LabCrushRod3.BackColor = System.Drawing.Color.DarkOrange
        Me.LabCrushRod3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabCrushRod3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.LabCrushRod3.ForeColor = System.Drawing.Color.White
        Me.LabCrushRod3.Location = New System.Drawing.Point(444, 10)
        Me.LabCrushRod3.Name = "LabCrushRod3"
        Me.LabCrushRod3.Size = New System.Drawing.Size(20, 268)
        Me.LabCrushRod3.TabIndex = 28
        Me.LabCrushRod3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabCrushRod2
        '
        Me.LabCrushRod2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LabCrushRod2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabCrushRod2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.LabCrushRod2.ForeColor = System.Drawing.Color.White
        Me.LabCrushRod2.Location = New System.Drawing.Point(314, 10)
        Me.LabCrushRod2.Name = "LabCrushRod2"
        Me.LabCrushRod2.Size = New System.Drawing.Size(20, 268)
        Me.LabCrushRod2.TabIndex = 27
        Me.LabCrushRod2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabCrushRod1
        '
        Me.LabCrushRod1.BackColor = System.Drawing.Color.Blue
        Me.LabCrushRod1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabCrushRod1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.LabCrushRod1.ForeColor = System.Drawing.Color.White
        Me.LabCrushRod1.Location = New System.Drawing.Point(182, 10)
        Me.LabCrushRod1.Name = "LabCrushRod1"
        Me.LabCrushRod1.Size = New System.Drawing.Size(20, 268)
        Me.LabCrushRod1.TabIndex = 26
        Me.LabCrushRod1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabCrushRod0
        '
        Me.LabCrushRod0.BackColor = System.Drawing.Color.Red
        Me.LabCrushRod0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabCrushRod0.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.LabCrushRod0.ForeColor = System.Drawing.Color.White
        Me.LabCrushRod0.Location = New System.Drawing.Point(53, 10)
        Me.LabCrushRod0.Name = "LabCrushRod0"
        Me.LabCrushRod0.Size = New System.Drawing.Size(20, 268)
        Me.LabCrushRod0.TabIndex = 25
        Me.LabCrushRod0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabCrushHead4
        '
        Me.LabCrushHead4.BackColor = System.Drawing.Color.Purple
        Me.LabCrushHead4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabCrushHead4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.LabCrushHead4.ForeColor = System.Drawing.Color.White
        Me.LabCrushHead4.Location = New System.Drawing.Point(525, 277)
        Me.LabCrushHead4.Name = "LabCrushHead4"
        Me.LabCrushHead4.Size = New System.Drawing.Size(115, 20)
        Me.LabCrushHead4.TabIndex = 24
        Me.LabCrushHead4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabCrushHead3
        '
        Me.LabCrushHead3.BackColor = System.Drawing.Color.DarkOrange
        Me.LabCrushHead3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabCrushHead3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.LabCrushHead3.ForeColor = System.Drawing.Color.White
        Me.LabCrushHead3.Location = New System.Drawing.Point(395, 277)
        Me.LabCrushHead3.Name = "LabCrushHead3"
        Me.LabCrushHead3.Size = New System.Drawing.Size(115, 20)
        Me.LabCrushHead3.TabIndex = 23
        Me.LabCrushHead3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabCrushHead2
        '
        Me.LabCrushHead2.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.LabCrushHead2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabCrushHead2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.LabCrushHead2.ForeColor = System.Drawing.Color.White
        Me.LabCrushHead2.Location = New System.Drawing.Point(265, 277)
        Me.LabCrushHead2.Name = "LabCrushHead2"
        Me.LabCrushHead2.Size = New System.Drawing.Size(115, 20)
        Me.LabCrushHead2.TabIndex = 22
        Me.LabCrushHead2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabCrushHead1
        '
        Me.LabCrushHead1.BackColor = System.Drawing.Color.Blue
        Me.LabCrushHead1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabCrushHead1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.LabCrushHead1.ForeColor = System.Drawing.Color.White
        Me.LabCrushHead1.Location = New System.Drawing.Point(135, 277)
        Me.LabCrushHead1.Name = "LabCrushHead1"
        Me.LabCrushHead1.Size = New System.Drawing.Size(115, 20)
        Me.LabCrushHead1.TabIndex = 21
        Me.LabCrushHead1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabCrushHead0
        '
        Me.LabCrushHead0.BackColor = System.Drawing.Color.Red
        Me.LabCrushHead0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabCrushHead0.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.LabCrushHead0.ForeColor = System.Drawing.Color.White
        Me.LabCrushHead0.Location = New System.Drawing.Point(5, 277)
        Me.LabCrushHead0.Name = "LabCrushHead0"
        Me.LabCrushHead0.Size = New System.Drawing.Size(115, 20)
        Me.LabCrushHead0.TabIndex = 20
        Me.LabCrushHead0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButCrush0_3
        '
        Me.ButCrush0_3.Enabled = False
        Me.ButCrush0_3.Location = New System.Drawing.Point(5, 392)
        Me.ButCrush0_3.Name = "ButCrush0_3"
        Me.ButCrush0_3.Size = New System.Drawing.Size(115, 25)
        Me.ButCrush0_3.TabIndex = 19
        Me.ButCrush0_3.TabStop = False
        Me.ButCrush0_3.UseVisualStyleBackColor = True
        '
        'ButCrush0_2
        '
        Me.ButCrush0_2.Enabled = False
        Me.ButCrush0_2.Location = New System.Drawing.Point(5, 368)
        Me.ButCrush0_2.Name = "ButCrush0_2"
        Me.ButCrush0_2.Size = New System.Drawing.Size(115, 25)
        Me.ButCrush0_2.TabIndex = 18
        Me.ButCrush0_2.TabStop = False
        Me.ButCrush0_2.UseVisualStyleBackColor = True
        '
        'ButCrush0_1
        '
        Me.ButCrush0_1.Enabled = False
        Me.ButCrush0_1.Location = New System.Drawing.Point(5, 344)
        Me.ButCrush0_1.Name = "ButCrush0_1"
        Me.ButCrush0_1.Size = New System.Drawing.Size(115, 25)
        Me.ButCrush0_1.TabIndex = 17
        Me.ButCrush0_1.TabStop = False
        Me.ButCrush0_1.UseVisualStyleBackColor = True
        '
        'ButCrush0_0
        '
        Me.ButCrush0_0.Enabled = False
        Me.ButCrush0_0.Location = New System.Drawing.Point(5, 320)
        Me.ButCrush0_0.Name = "ButCrush0_0"
        Me.ButCrush0_0.Size = New System.Drawing.Size(115, 25)
        Me.ButCrush0_0.TabIndex = 16
        Me.ButCrush0_0.TabStop = False
        Me.ButCrush0_0.UseVisualStyleBackColor = True
        '
        'LabCrushWord4
        '
        Me.LabCrushWord4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabCrushWord4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabCrushWord4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.LabCrushWord4.ForeColor = System.Drawing.Color.White
        Me.LabCrushWord4.Location = New System.Drawing.Point(525, 297)
        Me.LabCrushWord4.Name = "LabCrushWord4"
        Me.LabCrushWord4.Size = New System.Drawing.Size(115, 20)
        Me.LabCrushWord4.TabIndex = 15
        Me.LabCrushWord4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabCrushWord3
        '
        Me.LabCrushWord3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabCrushWord3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabCrushWord3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.LabCrushWord3.ForeColor = System.Drawing.Color.White
        Me.LabCrushWord3.Location = New System.Drawing.Point(395, 297)
        Me.LabCrushWord3.Name = "LabCrushWord3"
        Me.LabCrushWord3.Size = New System.Drawing.Size(115, 20)
        Me.LabCrushWord3.TabIndex = 14
        Me.LabCrushWord3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabCrushWord2
        '
        Me.LabCrushWord2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabCrushWord2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabCrushWord2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.LabCrushWord2.ForeColor = System.Drawing.Color.White
        Me.LabCrushWord2.Location = New System.Drawing.Point(265, 297)
        Me.LabCrushWord2.Name = "LabCrushWord2"
        Me.LabCrushWord2.Size = New System.Drawing.Size(115, 20)
        Me.LabCrushWord2.TabIndex = 13
        Me.LabCrushWord2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabCrushWord1
        '
        Me.LabCrushWord1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabCrushWord1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabCrushWord1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.LabCrushWord1.ForeColor = System.Drawing.Color.White
        Me.LabCrushWord1.Location = New System.Drawing.Point(135, 297)
        Me.LabCrushWord1.Name = "LabCrushWord1"
        Me.LabCrushWord1.Size = New System.Drawing.Size(115, 20)
        Me.LabCrushWord1.TabIndex = 12
        Me.LabCrushWord1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabCrushWord0
        '
        Me.LabCrushWord0.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabCrushWord0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabCrushWord0.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(0, Byte))
        Me.LabCrushWord0.ForeColor = System.Drawing.Color.White
        Me.LabCrushWord0.Location = New System.Drawing.Point(5, 297)
        Me.LabCrushWord0.Name = "LabCrushWord0"
        Me.LabCrushWord0.Size = New System.Drawing.Size(115, 20)
        Me.LabCrushWord0.TabIndex = 11
        Me.LabCrushWord0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabCrushCap4
        '
        Me.LabCrushCap4.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabCrushCap4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabCrushCap4.Location = New System.Drawing.Point(525, 0)
        Me.LabCrushCap4.Name = "LabCrushCap4"
        Me.LabCrushCap4.Size = New System.Drawing.Size(115, 10)
        Me.LabCrushCap4.TabIndex = 10
        '
        'LabCrushCap3
        '
        Me.LabCrushCap3.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabCrushCap3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabCrushCap3.Location = New System.Drawing.Point(395, 0)
        Me.LabCrushCap3.Name = "LabCrushCap3"
        Me.LabCrushCap3.Size = New System.Drawing.Size(115, 10)
        Me.LabCrushCap3.TabIndex = 9
        '
        'LabCrushCap2
        '
        Me.LabCrushCap2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabCrushCap2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabCrushCap2.Location = New System.Drawing.Point(265, 0)
        Me.LabCrushCap2.Name = "LabCrushCap2"
        Me.LabCrushCap2.Size = New System.Drawing.Size(115, 10)
        Me.LabCrushCap2.TabIndex = 8
        '
        'LabCrushCap1
        '
        Me.LabCrushCap1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabCrushCap1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabCrushCap1.Location = New System.Drawing.Point(135, 0)
        Me.LabCrushCap1.Name = "LabCrushCap1"
        Me.LabCrushCap1.Size = New System.Drawing.Size(115, 10)
        Me.LabCrushCap1.TabIndex = 7
        '
        'LabCrushShaft4
        '
        Me.LabCrushShaft4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabCrushShaft4.Location = New System.Drawing.Point(525, 10)
        Me.LabCrushShaft4.Name = "LabCrushShaft4"
        Me.LabCrushShaft4.Size = New System.Drawing.Size(115, 287)
        Me.LabCrushShaft4.TabIndex = 6
        '
        'LabCrushShaft3
        '
        Me.LabCrushShaft3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabCrushShaft3.Location = New System.Drawing.Point(395, 10)
        Me.LabCrushShaft3.Name = "LabCrushShaft3"
        Me.LabCrushShaft3.Size = New System.Drawing.Size(115, 287)
        Me.LabCrushShaft3.TabIndex = 5
        '
        'LabCrushShaft2
        '
        Me.LabCrushShaft2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabCrushShaft2.Location = New System.Drawing.Point(265, 10)
        Me.LabCrushShaft2.Name = "LabCrushShaft2"
        Me.LabCrushShaft2.Size = New System.Drawing.Size(115, 287)
        Me.LabCrushShaft2.TabIndex = 4
        '
        'LabCrushShaft1
        '
        Me.LabCrushShaft1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabCrushShaft1.Location = New System.Drawing.Point(135, 10)
        Me.LabCrushShaft1.Name = "LabCrushShaft1"
        Me.LabCrushShaft1.Size = New System.Drawing.Size(115, 287)
        Me.LabCrushShaft1.TabIndex = 3
        '
        'LabCrushShaft0
        '
        Me.LabCrushShaft0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabCrushShaft0.Location = New System.Drawing.Point(5, 10)
        Me.LabCrushShaft0.Name = "LabCrushShaft0"
        Me.LabCrushShaft0.Size = New System.Drawing.Size(115, 287)
        Me.LabCrushShaft0.TabIndex = 2
        '
        'LabCrushCap0
        '
        Me.LabCrushCap0.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LabCrushCap0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabCrushCap0.Location = New System.Drawing.Point(5, 0)
        Me.LabCrushCap0.Name = "LabCrushCap0"
        Me.LabCrushCap0.Size = New System.Drawing.Size(115, 10)
        Me.LabCrushCap0.TabIndex = 1
        '
        'PanResults
        '
        Me.PanResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanResults.BackColor = System.Drawing.Color.Transparent
        Me.PanResults.Controls.Add(Me.GbxResultsMissed)
        Me.PanResults.Controls.Add(Me.GbxResultsChapter)
        Me.PanResults.Location = New System.Drawing.Point(0, 67)
        Me.PanResults.Name = "PanResults"
        Me.PanResults.Size = New System.Drawing.Size(640, 420)
        Me.PanResults.TabIndex = 18
        Me.PanResults.Visible = False
        '
        'GbxResultsMissed
        '
        Me.GbxResultsMissed.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GbxResultsMissed.Controls.Add(Me.PictureBoxHiliteResults)
        Me.GbxResultsMissed.Controls.Add(Me.LsvResultsMissed)
        Me.GbxResultsMissed.Location = New System.Drawing.Point(8, 191)
        Me.GbxResultsMissed.Name = "GbxResultsMissed"
        Me.GbxResultsMissed.Size = New System.Drawing.Size(629, 226)
        Me.GbxResultsMissed.TabIndex = 1
        Me.GbxResultsMissed.TabStop = False
        Me.GbxResultsMissed.Text = "What you missed"
        Me.GbxResultsMissed.Visible = False
        '
        'PictureBoxHiliteResults
        '
        Me.PictureBoxHiliteResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxHiliteResults.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBoxHiliteResults.Location = New System.Drawing.Point(248, 15)
        Me.PictureBoxHiliteResults.Name = "PictureBoxHiliteResults"
        Me.PictureBoxHiliteResults.Size = New System.Drawing.Size(375, 206)
        Me.PictureBoxHiliteResults.TabIndex = 1
        '
        'LsvResultsMissed
        '
        Me.LsvResultsMissed.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LsvResultsMissed.FullRowSelect = True
        Me.LsvResultsMissed.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.LsvResultsMissed.HideSelection = False
        Me.LsvResultsMissed.Location = New System.Drawing.Point(6, 15)
        Me.LsvResultsMissed.MultiSelect = False
        Me.LsvResultsMissed.Name = "LsvResultsMissed"
        Me.LsvResultsMissed.Size = New System.Drawing.Size(236, 205)
        Me.LsvResultsMissed.TabIndex = 0
        Me.LsvResultsMissed.UseCompatibleStateImageBehavior = False
        Me.LsvResultsMissed.View = System.Windows.Forms.View.Details
        '
        'GbxResultsChapter
        '
        Me.GbxResultsChapter.Controls.Add(Me.LsvResultsChapter)
        Me.GbxResultsChapter.Location = New System.Drawing.Point(8, 10)
        Me.GbxResultsChapter.Name = "GbxResultsChapter"
        Me.GbxResultsChapter.Size = New System.Drawing.Size(252, 175)
        Me.GbxResultsChapter.TabIndex = 0
        Me.GbxResultsChapter.TabStop = False
        Me.GbxResultsChapter.Text = "Your score on each chapter"
        '
        'LsvResultsChapter
        '
        Me.LsvResultsChapter.FullRowSelect = True
        Me.LsvResultsChapter.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.LsvResultsChapter.HideSelection = False
        Me.LsvResultsChapter.Location = New System.Drawing.Point(6, 16)
        Me.LsvResultsChapter.MultiSelect = False
        Me.LsvResultsChapter.Name = "LsvResultsChapter"
        Me.LsvResultsChapter.Size = New System.Drawing.Size(236, 150)
        Me.LsvResultsChapter.TabIndex = 0
        Me.LsvResultsChapter.TabStop = False
        Me.LsvResultsChapter.UseCompatibleStateImageBehavior = False
        Me.LsvResultsChapter.View = System.Windows.Forms.View.Details
        '
        'PanTrack
        '
        Me.PanTrack.Controls.Add(Me.LabTrackSelected)
        Me.PanTrack.Controls.Add(Me.PicLevel)
        Me.PanTrack.Controls.Add(Me.PicTrack)
        Me.PanTrack.Location = New System.Drawing.Point(5, 7)
        Me.PanTrack.Name = "PanTrack"
        Me.PanTrack.Size = New System.Drawing.Size(121, 25)
        Me.PanTrack.TabIndex = 101
        Me.PanTrack.Visible = False
        '
        'PicLevel
        '
        Me.PicLevel.Location = New System.Drawing.Point(18, 0)
        Me.PicLevel.Name = "PicLevel"
        Me.PicLevel.Size = New System.Drawing.Size(16, 16)
        Me.PicLevel.TabIndex = 2
        Me.PicLevel.TabStop = False
        '
        'PicTrack
        '
        Me.PicTrack.Location = New System.Drawing.Point(0, 0)
        Me.PicTrack.Name = "PicTrack"
        Me.PicTrack.Size = New System.Drawing.Size(16, 16)
        Me.PicTrack.TabIndex = 1
        Me.PicTrack.TabStop = False
        '
        'PanBounce
        '
        Me.PanBounce.BackColor = System.Drawing.Color.Transparent
        Me.PanBounce.Controls.Add(Me.PictureBoxHiliteBounce)
        Me.PanBounce.Controls.Add(Me.PanBounceBalls)
        Me.PanBounce.Location = New System.Drawing.Point(0, 67)
        Me.PanBounce.Name = "PanBounce"
        Me.PanBounce.Size = New System.Drawing.Size(640, 420)
        Me.PanBounce.TabIndex = 19
        Me.PanBounce.Visible = False
        '
        'PictureBoxHiliteBounce
        '
        Me.PictureBoxHiliteBounce.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBoxHiliteBounce.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBoxHiliteBounce.Location = New System.Drawing.Point(5, 238)
        Me.PictureBoxHiliteBounce.Name = "PictureBoxHiliteBounce"
        Me.PictureBoxHiliteBounce.Size = New System.Drawing.Size(630, 179)
        Me.PictureBoxHiliteBounce.TabIndex = 0
        '
        'PanBounceBalls
        '
        Me.PanBounceBalls.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanBounceBalls.BackColor = System.Drawing.Color.Black
        Me.PanBounceBalls.Location = New System.Drawing.Point(0, 0)
        Me.PanBounceBalls.Name = "PanBounceBalls"
        Me.PanBounceBalls.Size = New System.Drawing.Size(640, 232)
        Me.PanBounceBalls.TabIndex = 3
        '
        'LabTrackSelected
        '
        Me.LabTrackSelected.AutoSize = True
        Me.LabTrackSelected.Location = New System.Drawing.Point(40, 2)
        Me.LabTrackSelected.Name = "LabTrackSelected"
        Me.LabTrackSelected.Size = New System.Drawing.Size(39, 13)
        Me.LabTrackSelected.TabIndex = 3
        Me.LabTrackSelected.Text = "Label1"
        '
        'FrmGames
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(640, 490)
        Me.Controls.Add(Me.PanTrack)
        Me.Controls.Add(Me.LabScore)
        Me.Controls.Add(Me.LabScoreTitle)
        Me.Controls.Add(Me.LabWrong)
        Me.Controls.Add(Me.LabWrongTitle)
        Me.Controls.Add(Me.LabRight)
        Me.Controls.Add(Me.LabRightTitle)
        Me.Controls.Add(Me.LabChapterRange)
        Me.Controls.Add(Me.LabGame)
        Me.Controls.Add(Me.ProGame)
        Me.Controls.Add(Me.PanBounce)
        Me.Controls.Add(Me.PanResults)
        Me.Controls.Add(Me.PanCrush)
        Me.Controls.Add(Me.PanCatchem)
        Me.Controls.Add(Me.PanChapterId)
        Me.Controls.Add(Me.PanKeywordTest)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmGames"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.PanKeywordTest.ResumeLayout(False)
        Me.PanKeywordTest.PerformLayout()
        Me.PanKeywordTestText.ResumeLayout(False)
        CType(Me.PicKeywordtestText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanChapterId.ResumeLayout(False)
        Me.PanCatchem.ResumeLayout(False)
        Me.PanCrush.ResumeLayout(False)
        Me.PanResults.ResumeLayout(False)
        Me.GbxResultsMissed.ResumeLayout(False)
        Me.GbxResultsChapter.ResumeLayout(False)
        Me.PanTrack.ResumeLayout(False)
        Me.PanTrack.PerformLayout()
        CType(Me.PicLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicTrack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanBounce.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanKeywordTest As Panel
    Friend WithEvents ProGame As ProgressBar
    Friend WithEvents LabGame As Label
    Friend WithEvents LabChapterRange As Label
    Friend WithEvents LabRightTitle As Label
    Friend WithEvents LabRight As Label
    Friend WithEvents LabWrongTitle As Label
    Friend WithEvents LabWrong As Label
    Friend WithEvents LabScoreTitle As Label
    Friend WithEvents LabScore As Label
    Friend WithEvents LabKeywordTestIdentify As Label
    Friend WithEvents LabKeywordTestIdentifyTitle As Label
    Friend WithEvents PanKeywordTestText As Panel
    Friend WithEvents PicKeywordtestText As PictureBox
    Friend WithEvents TimerGame As Timer
    Friend WithEvents TmrMove As Timer
    Friend WithEvents TmrStart As Timer
    Friend WithEvents PanChapterId As Panel
    Friend WithEvents PanCatchem As Panel
    Friend WithEvents PanCrush As Panel
    Friend WithEvents LstChapterid As ListBox
    Friend WithEvents LabChapteridVerse As Label
    Friend WithEvents LabCrushShaft4 As Label
    Friend WithEvents LabCrushShaft3 As Label
    Friend WithEvents LabCrushShaft2 As Label
    Friend WithEvents LabCrushShaft1 As Label
    Friend WithEvents LabCrushShaft0 As Label
    Friend WithEvents LabCrushCap0 As Label
    Friend WithEvents LabCrushCap4 As Label
    Friend WithEvents LabCrushCap3 As Label
    Friend WithEvents LabCrushCap2 As Label
    Friend WithEvents LabCrushCap1 As Label
    Friend WithEvents LabCrushWord0 As Label
    Friend WithEvents LabCrushWord4 As Label
    Friend WithEvents LabCrushWord3 As Label
    Friend WithEvents LabCrushWord2 As Label
    Friend WithEvents LabCrushWord1 As Label
    Friend WithEvents ButCrush0_1 As Button
    Friend WithEvents ButCrush0_0 As Button
    Friend WithEvents ButCrush0_3 As Button
    Friend WithEvents ButCrush0_2 As Button
    Friend WithEvents LabCrushHead2 As Label
    Friend WithEvents LabCrushHead1 As Label
    Friend WithEvents LabCrushHead0 As Label
    Friend WithEvents LabCrushRod4 As Label
    Friend WithEvents LabCrushRod3 As Label
    Friend WithEvents LabCrushRod2 As Label
    Friend WithEvents LabCrushRod1 As Label
    Friend WithEvents LabCrushRod0 As Label
    Friend WithEvents LabCrushHead4 As Label
    Friend WithEvents LabCrushHead3 As Label
    Friend WithEvents LabCatchemBarBottom As Label
    Friend WithEvents LabCatchemBarTop As Label
    Friend WithEvents ButCrush4_3 As Button
    Friend WithEvents ButCrush4_2 As Button
    Friend WithEvents ButCrush4_1 As Button
    Friend WithEvents ButCrush4_0 As Button
    Friend WithEvents ButCrush3_3 As Button
    Friend WithEvents ButCrush3_2 As Button
    Friend WithEvents ButCrush3_1 As Button
    Friend WithEvents ButCrush3_0 As Button
    Friend WithEvents ButCrush2_3 As Button
    Friend WithEvents ButCrush2_2 As Button
    Friend WithEvents ButCrush2_1 As Button
    Friend WithEvents ButCrush2_0 As Button
    Friend WithEvents ButCrush1_3 As Button
    Friend WithEvents ButCrush1_2 As Button
    Friend WithEvents ButCrush1_1 As Button
    Friend WithEvents ButCrush1_0 As Button
    Friend WithEvents PanResults As Panel
    Friend WithEvents GbxResultsMissed As GroupBox
    Friend WithEvents LsvResultsMissed As ListView
    Friend WithEvents GbxResultsChapter As GroupBox
    Friend WithEvents LsvResultsChapter As ListView
    Friend WithEvents PanTrack As Panel
    Friend WithEvents PicLevel As PictureBox
    Friend WithEvents PicTrack As PictureBox
    Friend WithEvents PanBounce As Panel
    Friend WithEvents PanBounceBalls As Panel
    Friend WithEvents PictureBoxHiliteResults As PictureBoxHilite
    Friend WithEvents PictureBoxHiliteChapterid As PictureBoxHilite
    Friend WithEvents PictureBoxHiliteBounce As PictureBoxHilite
    Friend WithEvents LabTrackSelected As Label
End Class
